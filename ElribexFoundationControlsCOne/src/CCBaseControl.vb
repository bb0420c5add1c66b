''' <summary>
''' Base of the project's user controls. The form calls SetToolTipps on every such child once it is
''' shown (ccBaseRibbonForm_Shown); RefreshControls loads the values, RefreshStatus the enabled state.
''' InternalCall is True while values are loaded, so change handlers do not write them back.
''' </summary>
Public Class CCBaseControl
    Inherits UserControl

    Protected InternalCall As Boolean = False

    Public Overridable Sub SetToolTipps()
    End Sub

    Protected Overridable Sub RefreshStatus()
    End Sub

    Protected Overridable Sub RefreshControls()
    End Sub

End Class
