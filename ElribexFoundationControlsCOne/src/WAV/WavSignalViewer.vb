' Declares the controls and private state of a ribbon form that plots WAV signals. The controls
' include input-panel buttons that load channel WAV data or the clipboard into a channel slot,
' radio buttons and checkboxes that pick and include signals, and view toggles. A split container
' holds the time, RMS and third-octave panels, along with a result grid. The fields keep up to
' four channel signals, and three dictionaries keyed by OscarChannel hold each signal's data,
' visibility and colour. Flags and Double values record the state of mouse drags.
Imports Elribex.Foundation.Animation
Imports Elribex.Foundation.Media.WAV
Imports Elribex.Foundation.Drawing
Namespace WAV
''' <summary>
''' Shows/Plots given Wav Signals
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WavSignalViewer
    Inherits ccBaseRibbonForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these fields WithEvents lets methods attach handlers with Handles clauses.
    ''' Assigning a different control to one of these fields moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents inpbutLoadCH1WavToCh3 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutLoadCH2WavToCh3 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutLoadClipboardToCh3 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblCH1Load As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutLoadCH1WavToCh1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutLoadCH2WavToCh1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutLoadClipboardToCh1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inplblS1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel18 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inplblS2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel19 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inplblS3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel20 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inplblS4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptSig1 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptSig2 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptSig3 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptSig4 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel15 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpoptZ As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptC As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptA As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel16 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkIncludeS1 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkIncludeS2 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkIncludeS3 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkIncludeS4 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpbutLoadS2FromS1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutLoadS1FromS1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpoptScalingOverall As C1.Win.C1InputPanel.InputRadioButton
    ''' <summary>
    ''' The panels, charts and grid below are declared as separate fields from the container. Code
    ''' can therefore reach each chart directly without going through conSignals.
    ''' </summary>
    Friend WithEvents conSignals As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panTimeSignal As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panRMSSignal As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents chtRMS As C1.Win.C1Chart.C1Chart
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkViewP As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkViewThirdOctave As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkViewFastSlow As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkViewLevelResults As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chtThirdOctave As C1.Win.C1Chart.C1Chart
    Friend WithEvents panResultThirdOctave As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents grdResult As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtCurrentP As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtCurrentT As C1.Win.C1InputPanel.InputTextBox

#Region "Fields"
    ''' <summary>
    ''' WAV is kept apart from the four channel slots. Like every field in this region, it has no
    ''' initializer and stays Nothing until some code assigns it.
    ''' </summary>
    Private WAV As WAVSignal

    ''' <summary>
    ''' The four channel slots all start as Nothing, so any code that reads one must allow for a
    ''' channel that has not been loaded.
    ''' </summary>
    Private CH1 As WAVSignal
    Private CH2 As WAVSignal
    Private CH3 As WAVSignal
    Private CH4 As WAVSignal

    Private DiaSetting As Diagramm

    Private Scaling As Integer
    Private Results As ChannelResults

    ''' <summary>
    ''' Each drag flag starts False and is set independently. The three modifier flags are separate
    ''' from the kind-of-drag flags, so they can be True alongside any of them.
    ''' </summary>
    Private IsTriggerDragging As Boolean
    Private IsPressureDragging As Boolean
    Private IsTimeDragging As Boolean
    Private IsBothDragging As Boolean
    Private DraggingWithControl As Boolean
    Private DraggingWithShift As Boolean
    Private DraggingWithAlt As Boolean

    ''' <summary>
    ''' There are two Double values each for T and for P, and all four default to 0.0 until
    ''' assigned.
    ''' </summary>
    Private NewT1 As Double
    Private NewT2 As Double
    Private NewP1 As Double
    Private NewP2 As Double

    Private DraggingMousePosition As Point

    ''' <summary>
    ''' The three dictionaries share the OscarChannel key and are declared without New. Each must be
    ''' created before first use, and reading a key that was never added through the indexer throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private Signals As Dictionary(Of OscarChannel, WAVSignal)
    Private SignalVisible As Dictionary(Of OscarChannel, Boolean)
    Private SignalColor As Dictionary(Of OscarChannel, Color)

    ''' <summary>
    ''' The view toggles default to False, and DirectResult stays Nothing until assigned.
    ''' </summary>
    Private ViewLevelResults As Boolean

    Private ViewP As Boolean

    Private ViewFastSlow As Boolean

    Private ViewThirdOctave As Boolean
    Private DirectResult As DirectResults

    ''' <summary>
    ''' ReEvalResults starts as False.
    ''' </summary>
    Private ReEvalResults As Boolean
#End Region

End Class
End Namespace
