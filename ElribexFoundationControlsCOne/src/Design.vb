''' <summary>
''' Empty class whose instances DesignList stores and hands out.
''' </summary>
Public Class Design

End Class
