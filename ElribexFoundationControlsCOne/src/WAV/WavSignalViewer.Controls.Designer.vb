Imports C1.Win.C1InputPanel
Imports C1.Win.C1Chart
Imports C1.Win.C1SplitContainer

Namespace WAV
Partial Class WavSignalViewer
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    Friend WithEvents conMain As C1SplitContainer
    Friend WithEvents panProperties As C1SplitterPanel
    Friend WithEvents panSignals As C1SplitterPanel

    Friend WithEvents inppanCH1 As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpDateiCH1 As InputGroupHeader
    Friend WithEvents inptxtFilename As InputTextBox
    Friend WithEvents InputLabel4 As InputLabel
    Friend WithEvents inptxtFolder As InputTextBox
    Friend WithEvents inpbutLoad As InputButton
    Friend WithEvents InputLabel5 As InputLabel
    Friend WithEvents InputLabel1 As InputLabel
    Friend WithEvents inptxtSampleOrigCount As InputTextBox
    Friend WithEvents InputLabel2 As InputLabel
    Friend WithEvents inptxtOrigSamplingRate As InputTextBox
    Friend WithEvents InputLabel3 As InputLabel
    Friend WithEvents inptxtChannelCount As InputTextBox
    Friend WithEvents inpgrpSignal As InputGroupHeader
    Friend WithEvents inplblGain As InputLabel
    Friend WithEvents inpnumGain As InputNumericBox
    Friend WithEvents inplblTrigger As InputLabel
    Friend WithEvents inpnumTrigger As InputNumericBox
    Friend WithEvents inplblDuration As InputLabel
    Friend WithEvents inpnumDuration As InputNumericBox
    Friend WithEvents chtCH As C1Chart
    Friend WithEvents inpgrpView As InputGroupHeader
    Friend WithEvents inpnumY1Max As InputNumericBox
    Friend WithEvents inpnumY1Min As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel12 As InputLabel
    Friend WithEvents inpnumTMin As InputNumericBox
    Friend WithEvents inpnumTMax As InputNumericBox
    Friend WithEvents InputLabel14 As InputLabel
    Friend WithEvents InputLabel17 As InputLabel
    Friend WithEvents inplblShift As InputLabel
    Friend WithEvents inpnumTShift As InputNumericBox
    Friend WithEvents inpoptScalingAuto As InputRadioButton
    Friend WithEvents inpoptScalingManual As InputRadioButton
    Friend WithEvents InputLabel6 As InputLabel
    Friend WithEvents InputSeparator1 As InputSeparator
    Friend WithEvents panResult As C1SplitterPanel
    Friend WithEvents conResult As C1SplitContainer
    Friend WithEvents panResultCH As C1SplitterPanel
    Friend WithEvents InputLabel7 As InputLabel
    Friend WithEvents inpbutCopyToClipBoard As InputButton
    Friend WithEvents InputLabel8 As InputLabel
    Friend WithEvents inpbutResetTrigger As InputButton
    Friend WithEvents InputGroupHeader1 As InputGroupHeader
    Friend WithEvents lblCH4Load As InputLabel
    Friend WithEvents inpbutLoadCH1WavToCh4 As InputButton
    Friend WithEvents inpbutLoadCH2WavToCh4 As InputButton
    Friend WithEvents inpbutLoadClipboardToCh4 As InputButton
    Friend WithEvents lblCH2Load As InputLabel
    Friend WithEvents inpbutLoadCH1WavToCh2 As InputButton
    Friend WithEvents inpbutLoadCH2WavToCh2 As InputButton
    Friend WithEvents inpbutLoadClipboardToCh2 As InputButton
    Friend WithEvents lblCH3Load As InputLabel
End Class
End Namespace
