' Groups a label's picture, box, symbol and text settings and keeps a reference to the DrawLabel
' that owns them. Box, Symbol and Label are read-only and created for each style, so callers
' change their members rather than replace them; Picture can be replaced.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DrawLabel

    Public Class DrawLabelStyle

        Public Property Picture As New DrawLabelPicture

        Public Property DrawLineFromMarkerToBox As Boolean = True

        Public ReadOnly Property Box As New DrawLabelBox

        Public ReadOnly Property Symbol As New DrawLabelSymbol

        Public ReadOnly Property Label As New DrawLabelText

        Public Property Shift As Integer = 20

        ''' <summary>
        ''' This field is set only in the constructor, so it cannot be pointed at another label
        ''' later.
        ''' </summary>
        Public ReadOnly ParentLabel As DrawLabel = Nothing

        Private TextJustifikationImportant As StringAlignment = StringAlignment.Center

        Public Sub New(ParentLabel As DrawLabel)
            Me.ParentLabel = ParentLabel
        End Sub

    End Class

End Namespace
