''' <summary>
''' Marks a style that has text; it carries no settings of its own.
''' </summary>
Public Class TextAttribute
    Friend Function Copy() As TextAttribute
        Return New TextAttribute
    End Function
End Class
