''' <summary>
''' Declares the HelpViewer class; the code here adds no fields or methods.
''' </summary>
Public Class HelpViewer

End Class
