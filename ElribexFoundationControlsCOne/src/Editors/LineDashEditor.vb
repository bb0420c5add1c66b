Imports System.Drawing.Drawing2D

Namespace Editors

''' <summary>
''' Picks the dash style of a line.
''' </summary>
Public Class LineDashEditor
    Inherits ImageListEditor

    Public Sub New(DashStyle As DashStyle, Optional Caption As String = "")
        ' The chosen dash style is passed on as the starting value, together with the caption and
        ' a fixed German title text.
        MyBase.New(DashStyle, Caption, "Auswahl der Linienart")
    End Sub

    Public Property SelectedItem As DashStyle
        Get
            ' The base keeps the value as an Integer. Casting it back is sound because every item
            ' key is a DashStyle value.
            Return CType(Value, DashStyle)
        End Get
        Set(value As DashStyle)
            Me.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Custom is left out: it has no dash pattern of its own.
    ''' </summary>
    Protected Overrides Function Items() As List(Of KeyValuePair(Of Integer, String))
        Dim List As New List(Of KeyValuePair(Of Integer, String))
        For Each V As DashStyle In {DashStyle.Solid, DashStyle.Dash, DashStyle.Dot, DashStyle.DashDot, DashStyle.DashDotDot}
            ' Each key is the enum's integer value and each text is its name. For example, Dash
            ' becomes (1, "Dash").
            List.Add(New KeyValuePair(Of Integer, String)(V, V.ToString))
        Next
        Return List
    End Function

    Protected Overrides Function ItemImage(Value As Integer, Size As Size) As Bitmap
        ' The preview is a black line on a white background, sized to the requested image.
        Return ControlTools.GetStyleLineAndColorImage(CType(Value, DashStyle), Color.Black, Size.Width, Size.Height, True, Color.White)
    End Function

End Class
End Namespace
