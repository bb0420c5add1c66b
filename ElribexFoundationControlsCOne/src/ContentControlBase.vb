''' <summary>
''' A user control that shows one content object of type T, handed over by SetContent.
''' </summary>
Public MustInherit Class ContentControlBase(Of T)
    Inherits UserControl

    Public MustOverride Sub SetContent(content As T)

End Class
