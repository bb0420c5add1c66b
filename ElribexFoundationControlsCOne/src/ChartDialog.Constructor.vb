' Sets up the chart editing dialog by copying the chart passed in into the dialog's own chart and
' taking two settings snapshots from that copy. Change flags, output filenames and preview offsets
' live in fields shared with the dialog's other partial files. After the copy, the properties
' panel is hidden, then controls and tooltips are initialised.
Imports Elribex.Foundation.Acoustics.Einzahl
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Media.WAV
Imports Elribex.Foundation.Supplies

Imports C1.Framework
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports C1.Win.Ribbon

Imports System.Drawing.Drawing2D

Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm


    ''' <summary>
    ''' Every flag starts True, so any check made before a flag is reset treats that section as
    ''' changed.
    ''' </summary>
    Private ChartChanged As Boolean = True
    Private AxesChanged As Boolean = True
    Private AreaChanged As Boolean = True
    Private DiagramChanged As Boolean = True
    Private OutputChanged As Boolean = True
    Private SeriesChanged As Boolean = True

    Private FilenameGenerationDialog As New ChartFilenameGeneration(".png")

    'Output 
    Private OutputFilename As String = ""
    Private TempOutputFilenames As New List(Of String)

    'Bild-Verschiebung im Preview 
    Private PreviewShiftY As Integer = 0
    Private PreviewShiftX As Integer = 0
    Private PreviewShiftStartY As Integer = 0
    Private PreviewShiftStartX As Integer = 0
    Private PreviewDragging As Boolean = False


    Private CurrentSeriesIndex As Integer = 0
    Private CurrentChartGroup As Integer = 0
    Private CurrentSeriesAnimationWidth As Integer = 1
    Private CurrentSeriesAnimate As Boolean = False
    Private CurrentSeriesSettingsIndex As Integer = 0

    Public Sub New(ByVal Chart As C1Chart)
        MyBase.New()
        InitializeComponent()


        'Original speichern
        Me.OriginalChart = Chart
        ' The copy must happen before the settings are read, because both snapshots are taken from
        ' chtChart rather than from the chart passed in.
        ChartTools.DeepCopyOfChart(Chart, Me.chtChart)
        Me.OrigSettings = Me.ReadSettingsFromChart(Me.chtChart)
        ' A second read gives a working settings value next to the reference in OrigSettings.
        Me.CurrentSettings = Me.ReadSettingsFromChart(Me.chtChart)

        'Preview ausblenden
        Me.panProperties.Visible = False

        'Controls initialisieren
        InitializeControl()

        'Tooltipps mit Smartdocumenter erfassen
        Me.SetToolTippsFromSmartDocumenter()

    End Sub

End Class
