' Ribbon form set non-top-level so it can sit inside a container.
Namespace WAV
Public Class ChannelResults : Inherits COne.ccBaseRibbonForm
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.TopLevel = False
    End Sub
End Class
End Namespace
