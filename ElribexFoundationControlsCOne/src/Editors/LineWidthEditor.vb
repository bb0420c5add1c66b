Imports Elribex.Foundation.Basics

Namespace Editors

''' <summary>
''' Picks a line width among the steps of DrawingLineWidth; the pixels are the number in the name.
''' </summary>
Public Class LineWidthEditor
    Inherits ImageListEditor

    Public Sub New(Width As DrawingLineWidth, Optional Caption As String = "")
        MyBase.New(Width, Caption, "Auswahl der Linienstärke")
    End Sub

    Public Property SelectedItem As DrawingLineWidth
        Get
            Return CType(Value, DrawingLineWidth)
        End Get
        Set(value As DrawingLineWidth)
            Me.Value = value
        End Set
    End Property

    Protected Overrides Function Items() As List(Of KeyValuePair(Of Integer, String))
        ' The items are the enum's names and values as returned by EnumWrapper, so a new
        ' DrawingLineWidth member shows up without any change here.
        Return New List(Of KeyValuePair(Of Integer, String))(EnumWrapper.GetNameAndValues(GetType(DrawingLineWidth), True))
    End Function

    Protected Overrides Function ItemImage(Value As Integer, Size As Size) As Bitmap
        ' The pen width is read from the member's name, not from its numeric value.
        Dim Width As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), Value)
        Dim B As New Bitmap(Size.Width, Size.Height)
        Using G As Graphics = Graphics.FromImage(B)
            G.Clear(Color.White)
            ' A width of 0 or less leaves a blank white image.
            If Width > 0 Then
                Using P As New Pen(Color.Black, Width)
                    ' The line is centred vertically using integer division and inset 2 px on the
                    ' left and 3 px on the right. For a 60×16 image it runs from x 2 to 57 at y 8.
                    G.DrawLine(P, 2, Size.Height \ 2, Size.Width - 3, Size.Height \ 2)
                End Using
            End If
        End Using
        ' The bitmap is returned without being disposed, so its lifetime passes to the caller.
        Return B
    End Function

End Class
End Namespace
