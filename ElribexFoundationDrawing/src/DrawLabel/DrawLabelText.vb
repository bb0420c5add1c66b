' Text settings for a label, defaulting to centred 10-point Arial filled with a new yellow
' SolidBrush.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DrawLabel

    Public Class DrawLabelText

        Public Property AlignHorizontal As StringAlignment = StringAlignment.Center
        Public Property AlignVertical As StringAlignment = StringAlignment.Center
        Public Property Font As Font = New Font("Arial", 10)
        Public Property FillBrush As Brush = New SolidBrush(Color.Yellow)

    End Class

End Namespace
