Imports System.Drawing.Drawing2D

Namespace Editors

''' <summary>
''' Picks a hatch style, or no hatch at all (FillMode NoFill, Hatch Nothing).
''' </summary>
Public Class HatchEditor
    Inherits ImageListEditor

    ''' <summary>
    ''' The hatch is stored as its integer in the base Value. This constructor cannot select NoFill;
    ''' use the FillMode or Hatch setter afterwards for that. An empty Caption falls back to the
    ''' default title.
    ''' </summary>
    Public Sub New(Hatch As HatchStyle, Optional Caption As String = "")
        MyBase.New(Hatch, Caption, "Auswahl der Schraffur")
    End Sub

    Public Property FillMode As DotNetEnums.ccHatchStyle
        Get
            Return CType(Value, DotNetEnums.ccHatchStyle)
        End Get
        Set(value As DotNetEnums.ccHatchStyle)
            ' Goes through the base Value setter, which also re-marks the matching tile in the
            ' list.
            Me.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The chosen hatch; Nothing when NoFill is chosen.
    ''' </summary>
    Public Property Hatch As HatchStyle?
        Get
            If FillMode = DotNetEnums.ccHatchStyle.NoFill Then Return Nothing
            Return CType(Value, HatchStyle)
        End Get
        Set(value As HatchStyle?)
            ' Nothing is stored as NoFill (-1). Any other hatch is stored as its integer, so
            ' HatchStyle.Cross becomes 4.
            Me.Value = If(value.HasValue, CInt(value.Value), DotNetEnums.ccHatchStyle.NoFill)
        End Set
    End Property

    Protected Overrides Function Items() As List(Of KeyValuePair(Of Integer, String))
        Dim List As New List(Of KeyValuePair(Of Integer, String))
        ' Enum.GetValues sorts by unsigned magnitude, so NoFill (-1) comes after SolidDiamond (52)
        ' and becomes the last tile.
        For Each V As DotNetEnums.ccHatchStyle In [Enum].GetValues(GetType(DotNetEnums.ccHatchStyle))
            List.Add(New KeyValuePair(Of Integer, String)(V, V.ToString))
        Next
        Return List
    End Function

    Protected Overrides Function ItemImage(Value As Integer, Size As Size) As Bitmap
        ' NoFill gets a plain white tile, with no hatch to draw. Every other value is drawn black
        ' on white.
        If Value = DotNetEnums.ccHatchStyle.NoFill Then Return ImageTools.GetColorImage(Color.White, Size.Width, Size.Height, False)
        Return ImageTools.GetHatchImage(CType(Value, HatchStyle), Size.Width, Size.Height, Color.Black, Color.White)
    End Function

End Class
End Namespace
