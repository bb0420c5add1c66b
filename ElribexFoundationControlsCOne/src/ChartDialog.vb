' Declares the state and controls of a ribbon-based chart dialog. The form holds a chart control,
' chtChart, and C1 split containers with their splitter panels. Ribbon tabs and groups carry
' buttons, combo boxes, numeric boxes, toggles, check boxes and color pickers for axis text,
' scaling, ticks and grids, and for a second axis. Further ribbon items cover data series colors,
' symbols, line width and pattern, annotations and layout. Beside the controls it keeps a second
' C1Chart reference, two ChartSettings fields and an output bitmap and image. Every control field
' is declared WithEvents, so methods in the class with a matching Handles clause are attached
' whenever the field is assigned.
Imports System.IO
Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Media.WAV
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

#Region " Declarations "

    ''' <summary>
    ''' Each constant holds exactly its own name as text, so comparing against X, Y or Y2 behaves
    ''' like comparing against those literal strings; Y2 differs from Y only by its trailing digit.
    ''' </summary>
    Private Const X As String = "X"
    Private Const Y As String = "Y"
    Private Const Y2 As String = "Y2"

    ''' <summary>
    ''' Represents 1 inch in cm
    ''' </summary>
    Private Const OneInch As Double = 2.54

#Region " Settings "

    ''' <summary>
    ''' Declared as the same C1Chart type as chtChart, so both can be passed to the same
    ''' chart-handling code without conversion.
    ''' </summary>
    Private OriginalChart As C1.Win.C1Chart.C1Chart

    ''' <summary>
    ''' Two ChartSettings fields exist side by side, so the dialog can hold a current set of
    ''' settings and an original set at the same time.
    ''' </summary>
    Private CurrentSettings As ChartSettings
    Private OrigSettings As ChartSettings

#End Region

#Region "Output>To file"

#End Region 'Output>To file

#Region "Output"

    ''' <summary>
    ''' Bitmap derives from Image, so a bitmap could also sit in OutputImage, while the Bitmap-typed
    ''' field keeps Bitmap-only members such as pixel access available; both types implement
    ''' IDisposable.
    ''' </summary>
    Private OutputBitmap As System.Drawing.Bitmap
    Private OutputImage As Image

#End Region

#Region " Preview "

#End Region

#Region " Data Series "

#End Region 'Data Series

#End Region

#Region " Controls "

    ''' <summary>
    ''' CloseButton sits outside the designer region but is still declared WithEvents, so a Handles
    ''' clause on its Click event is wired the same way as for the designer fields.
    ''' </summary>
    Friend WithEvents CloseButton As Global.C1.Win.Ribbon.RibbonButton
#End Region

#Region " Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These ribbon parts (application menu, quick access toolbar, top, bottom and config toolbars)
    ''' all belong to the C1Ribbon declared on this line.
    ''' </summary>
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents ribtabFileExport As C1.Win.Ribbon.RibbonTab
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    ''' <summary>
    ''' conMain and conProperties are split containers, and each is followed by the pair of splitter
    ''' panels named after it.
    ''' </summary>
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panGraph As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panProperties As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents conProperties As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panInputPanel As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panInfo As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents chtChart As C1.Win.C1Chart.C1Chart
    Friend WithEvents lblHelp As C1.Win.C1SuperTooltip.C1SuperLabel
    Friend WithEvents ribtabAxis As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpAxisNaming As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtolAxisNaming As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribfonAxisFont As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribcolAxis As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribnumAxisFontSize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribtxtAxisText As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonToolBar1 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribgrpAxesView As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogAxesVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpAxisScaling As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribnumAxisMin As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumAxisMax As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribgrpAxisMajorGrid As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogAxisTextVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonToggleButton1 As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogAxisTitleVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribcmbAxisMajorTicks As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ribcmbAxisMinorTicks As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ribchkAxisGridMajorVisible As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribchkAxisGridMinorVisible As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonSeparator3 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribbutAxisCalcScaling As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpAxisGridMinor As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribcolAxisMajorGrid As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribcolAxisMinorGrid As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribgrpAxisLabel As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribcmbAxisLabels As C1.Win.Ribbon.RibbonComboBox
    ''' <summary>
    ''' Fields ending in 2 repeat the names of the first axis tab's view, naming, color and
    ''' font-size controls, giving a parallel set of axis controls on a second tab.
    ''' </summary>
    Friend WithEvents ribtabAxis2 As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpAxesView2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogAxesVisible2 As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpAxisNaming2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtolAxisNaming2 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribfonAxisFont2 As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribcolAxis2 As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribnumAxisFontSize2 As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonLabel42 As C1.Win.Ribbon.RibbonLabel
    ''' <summary>
    ''' Line, symbol and area colors each get three fields here: a button, a label and an editor
    ''' button, so the three color settings use matching sets of controls.
    ''' </summary>
    Friend WithEvents ribbutDataSeriesLineColor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutDataSeriesSymbolColor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutDataSeriesAreaColor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents riblblDataSeriesLineColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblDataSeriesSymbolColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblDataSeriesAreaColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribbutDataSeriesLineColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutDataSeriesSymbolColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutDataSeriesAreaColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator6 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator8 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel5 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel6 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel7 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribnumDataseriesSymbolsize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribbutDataSeriesLinePatternEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribnumDataseriesLineWidth As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents riblblDataseriesLinePattern As C1.Win.Ribbon.RibbonLabel
    ''' <summary>
    ''' butPreview is a C1Input button placed on the form, not a ribbon item like most other fields.
    ''' </summary>
    Friend WithEvents butPreview As C1.Win.C1Input.C1Button
    Friend WithEvents RibbonSeparator5 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribcmbDataSeriesSymbol As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ribbutLayoutApplyToOriginal As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutLayoutAnnotiations As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpAnnotations As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutAnnotations As C1.Win.Ribbon.RibbonButton
    ''' <summary>
    ''' ShowPreview is a ribbon check box, so it keeps a checked state instead of firing a single
    ''' command like the ribbon buttons.
    ''' </summary>
    Friend WithEvents ribchkShowPreview As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribbutLayoutWordColumn8 As C1.Win.Ribbon.RibbonButton
#End Region

End Class
