' Declares two input-panel button fields on the partial signal viewer form.
Namespace WAV

Partial Public Class WavSignalViewer
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' WithEvents lets methods bind these buttons' events through Handles clauses.
    ''' </summary>
    Private WithEvents inpbutLoadS3FromS1 As C1.Win.C1InputPanel.InputButton

    Private WithEvents inpbutLoadS4FromS1 As C1.Win.C1InputPanel.InputButton

End Class

End Namespace
