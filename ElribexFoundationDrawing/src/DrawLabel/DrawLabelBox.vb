' Settings for the box drawn around a label: pen, brush, placement, size, padding, corner radius,
' shape, switches and an optional GraphicsPath slot, with no drawing logic of its own.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DrawLabel

    Public Class DrawLabelBox

        ''' <summary>
        ''' Each instance creates its own Pen, but the default FillBrush is the shared system brush
        ''' Brushes.Aquamarine, which must not be disposed.
        ''' </summary>
        Public Property OutlinePen As Pen = New Pen(Color.Black, 1)
        Public Property FillBrush As Brush = Brushes.Aquamarine
        Public Property Adjustment As Compass = Compass.NorthEast

        Public Property Size As Size = Size.Empty
        Public Property SizeFollowsText As Boolean = True

        Public Property TextPadding As Size = New Size(2, 2)

        Public Property FrameRadius As Integer = 0

        Public Property Shape As BoxShape = BoxShape.Schild
        Public Property Fill As Boolean = True
        Public Property Outline As Boolean = False

        Public Property BoxPath As GraphicsPath = Nothing

    End Class

End Namespace
