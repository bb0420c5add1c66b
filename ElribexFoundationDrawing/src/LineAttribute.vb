Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics

''' <summary>
''' How a line or an outline is drawn. Width is the chosen step of DrawingLineWidth; LineWidth,
''' when above 0, is a width in pixels that callers use where Width gives none.
''' </summary>
Public Class LineAttribute
    Public Property Color As Color = Color.Black
    Public Property Width As DrawingLineWidth = DrawingLineWidth._1_Pixel
    Public Property LineWidth As Integer = 0
    Public Property DashStyle As DashStyle = DashStyle.Solid

    ''' <summary>
    ''' The known colour of Color; 0 when Color is not a known colour.
    ''' </summary>
    Public ReadOnly Property KnownColor As KnownColor
        Get
            Return Color.ToKnownColor
        End Get
    End Property

    Friend Function Copy() As LineAttribute
        Return CType(MemberwiseClone(), LineAttribute)
    End Function
End Class
