''' <summary>
''' Plain data holder for one marker, giving its placement, size, colour, line width, shape, fill
''' mode, font settings, an optional HiTag and an index, each with a default. Color is built once
''' from Colorname's initial "Blue", so a later Colorname assignment leaves Color unchanged.
''' </summary>
Public Class HiMarker

    Public Property LeftFraction As Double = 0
    Public Property TopFraction As Double = 0
    Public Property Width As Double = 0
    Public Property Height As Double = 0
    Public Property Colorname As String = "Blue"
    Public Property Color As Color = Color.FromName(Colorname)
    Public Property DrawWidth As Integer = 3
    Public Property MarkerName As String = ""
    Public Property HiTag As HiTag = Nothing
    Public Property Shape As String = "Circle"
    Public Property FillMode As String = "0"
    Public Property FontSizePoints As Double = 10
    Public Property MarkerPosition As String = "bottom"
    Public Property FontFamily As String = "Arial"
    Public Property Index As Integer = 0

End Class
