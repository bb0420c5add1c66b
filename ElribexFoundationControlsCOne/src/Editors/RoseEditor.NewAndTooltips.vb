' Builds a rose editor form and gives its controls German tooltips. Both constructors run the
' designer setup, then InitializeControl, mark the editor updatable, store a default noise rose at
' index 0 and select it, so the editor never starts without an item. The Boolean constructor can
' also remove the window frame so the form can sit inside another container, and only that
' constructor calls SetTooltipps.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls
Imports Elribex.Foundation.Acoustics
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Controls.COne.GridFormatControls
Imports C1.Win.C1SplitContainer
Imports C1.Win.Ribbon
Imports C1.Win.Menu

Namespace Editors
Partial Public Class RoseEditor
    Inherits ccEditorBase

    ''' <summary>
    ''' Declared WithEvents so handlers written with Handles _selectedItem can react to events of
    ''' the selected rose. It stays Nothing until an item is selected.
    ''' </summary>
    Private WithEvents _selectedItem As Rose = Nothing

    ' Public Property LabelGridAsDifference As Boolean = True -- declared in RoseEditor.ItemsAndDisplay.vb

    Public Sub New(asControl As Boolean)
        MyBase.New()
        InitializeComponent()
        InitializeControl()
        Updatable = True
        ' The default rose is stored and selected only after both initialization calls, so the
        ' designer-created controls already exist.
        Item(0) = Rose.DefaultNoiseRose()
        SelectItem(0)
        If asControl Then
            ' A Form can only be added as a child of another control when TopLevel is False.
            ' Clearing the control box, caption and border makes it look like a plain panel in its
            ' host, and RefreshStatus then runs for this embedded layout.
            TopLevel = False
            ControlBox = False
            Text = ""
            FormBorderStyle = Windows.Forms.FormBorderStyle.None
            RefreshStatus()
        End If
        SetTooltipps()
    End Sub

    ''' <summary>
    ''' Runs the same setup as New(False), except that SetTooltipps is not called here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeControl()
        Updatable = True
        Item(0) = Rose.DefaultNoiseRose()
        SelectItem(0)

    End Sub

    ''' <summary>
    ''' Sets help texts for the Data ribbon toggles, the color scaling inputs, the legend and title
    ''' options, and then the grid, chart and property panel.
    ''' </summary>
    Private Sub SetTooltipps()
        'Daten Ribbon
        SetToolTip(ribtogDataTable, "Anzeige der Datentabelle ein/ausschalten")
        SetToolTip(ribtogRoseSettings, "Anzeige der Eigenschaften der Rose ein/ausschalten")
        SetToolTip(ribtogDataRose, "Anzeige der graphischen Darstellung der Rose der Rose ein/ausschalten")
        SetToolTip(ribbutRedoRose, "Anzeige aktualisieren (Beim Aktualisieren werden alle Einstellungen insbesondere bei der graphische Darstellung der Rose tatsächlich berücksichtig.)")

        SetToolTip(ribnumColorMin, "Wert, der der ersten Farbe des Farbsystems zugewiesen wird")
        SetToolTip(ribnumColorMax, "Wert, der der letzten Farbe des Farbsystems zugewiesen wird")
        SetToolTip(ribnumColorStep, "Schritte der Farbe in der Legende")

        SetToolTip(ribchkColorAutoScale, "Automatische Farbskalierung. Wenn diese Option gewählt ist, wird das Farbsystem optimal ausgenutzt, in dem dem Minimalwert der Rose die erste Farbe und dem Maximalwert der Rose die letzte Frabe des Farbsystem zugewiesen wird.")
        SetToolTip(ribcmbColorSystem, "Wahl des Farbsystems. Es werden Farbsysteme angeboten, die für unterschiedliche Zwecke eine sachgerechte Darstellung der Rose ermöglichen. Es wird empfohlen, einige auszuprobieren.")

        SetToolTip(ribchkQualityOutput, "Falls die Option gewählt ist, wird die graphische Darstellung der Rose mit hoher Auflösung und 'Antialising' gezeichnet. (Das kann langsam sein.)")
        SetToolTip(ribchkSectorRingLimits, "Falls die Option gewählt ist, werden die Trennlinien zwischenSektoren und Ringen stärker gezeichnet.")
        ' The legend and title groups use the overload that takes two texts, both left empty,
        ' unlike the single-text calls for the individual controls.
        SetToolTip(ribgrpRibTabRoseLegend, "", "")
        SetToolTip(ribcmbRoseLegend, "Auswahl, ob und wenn ja wo die Legende in der Graphik angezeigt wird")
        SetToolTip(ribtxtLegendHeader, "Benutzerdefinierbarer Text oberhalb der Legende (Legendenüberschrift)")
        SetToolTip(ribchkLegendHeader, "Falls die Option gewählt ist, wird die Legendenüberschrift angezeigt, sonst nicht")


        SetToolTip(ribgrpRibTabRoseTitle, "", "")
        SetToolTip(ribtxtDiagramTitle, "Benutzerdefinierbarer Text als Titel des Diagramm (Diagrammüberschrift)")
        SetToolTip(ribchkDiagramTitle, "Falls die Option gewählt ist, wird die Diagrammüberschrift angezeigt, sonst nicht")

        SetToolTip(grdData, "Werte der Rose als Kreuztabelle von Winkel und Radiuswert.")
        SetToolTip(chtRose, "Graphische Darstellung der Rose als 'Ring/Sektor-Diagramm'.")
        SetToolTip(inppanRose, "Das Eigenschaftsfenster zeigt und wiederholt Einstellungsmöglichkeiten für die Rose")

    End Sub

End Class
End Namespace
