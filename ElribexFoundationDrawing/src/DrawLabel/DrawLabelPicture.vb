' Settings for an image attached to a label: size, rotation, file name, grey and transparency
' options, outline and offset. Draw defaults to False, so the picture stays off until it is
' enabled.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DrawLabel

    Public Class DrawLabelPicture

        Public Property Size As New SizeF(10, 10)
        ''' <summary>
        ''' RotationAngle is a public field rather than a property, unlike the other members here.
        ''' </summary>
        Public RotationAngle As Double = 0

        Public Property Filename As String = String.Empty

        Public Property GreyMode As Boolean = False

        Public Property SizeMode As Integer = 0

        Public Property Outline As Boolean = False
        Public Property OutlinePen As Pen = New Pen(Color.DarkCyan, 1)

        Public Property Shift As PointF = New PointF(0, 0)

        Public Property Draw As Boolean = False

        Public Property MakeTransparent As Boolean = False
        Public Property TransparencyColor As Color = Color.White

    End Class

End Namespace
