' Part of the rose chart editor that draws the rose chart's axes, header and colour legend, and
' that reacts to input from the property panel, the ribbon and the chart's context menu. Most
' input handlers first check InternalCall, then write the new value into a private field or into
' the selected item, and finally call RefreshControls, so these fields are the state shared
' between input and drawing. RefreshRoseChart fixes the drawing order: axes first, then both chart
' groups, then the legend and the tag step. Public properties and SetColorScale change the same
' fields from code, and ExportChart and ExportTable write the chart and the grid to files.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Extensions
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing
Imports System.Drawing.Imaging
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Acoustics.Einzahl

Namespace Editors
Partial Public Class RoseEditor
    Inherits ccEditorBase

    ''' <summary>
    ''' Legend placement. The property panel checkbox only switches between Oben and Keine; the
    ''' other placements come from the ribbon combo or the Legend property.
    ''' </summary>
    Public Enum ChtLegend
        Keine
        Oben
        Links
        Rechts
        Unten
    End Enum

    Private Sub RefreshRoseChartLegend()
        ' The header text is taken from _tags(1), which ribtxtLegendHeader writes, and the legend
        ' is made visible here whatever _legend holds.
        With chtRose.Legend
            'gesamte Legende
            .Compass = CompassEnum.North

            'Überschrift
            If _showLegendHeader Then
                .Text = _tags(1)
            Else
                .Text = ""
            End If

            'Sichtbarkeit
            .Visible = True
        End With

        'Farblegende
        Dim StepKleiner As Double
        StepKleiner = _colorScaleStep

        Dim ColorCount As Integer
        ' Number of steps across the range after rounding it out to whole numbers. Example: min
        ' 40.3, max 70.2, step 5 gives Ceiling 71 minus Floor 40 = 31, 31 / 5 = 6.2, CInt 6, plus
        ' 1 = 7. _colorScaleStep must not be zero, because the quotient would be infinite and CInt
        ' would throw an OverflowException.
        ColorCount = CInt(CInt(Math.Ceiling(_colorScaleMax) - Math.Floor(_colorScaleMin)) / StepKleiner) + 1

        Dim ColorScale = New Dictionary(Of Color, String)
        Dim i As Integer
        ' The loop runs from 0 to ColorCount inclusive, so ColorCount + 1 values are sampled; in
        ' the example these are 40, 45, ... 75.
        For i = 0 To ColorCount Step 1
            Dim ThisValue As Double
            ThisValue = Math.Floor(_colorScaleMin) + i * StepKleiner

            ' Farbe zuweisen
            Dim ThisColor = ColorScales.GetColor(ThisValue, _selectedColorScale, _colorScaleMin, _colorScaleMax)
            ' Keyed by colour, so neighbouring values that fall into the same colour band give a
            ' single legend entry, labelled by the first value that reached it.
            If Not ColorScale.ContainsKey(ThisColor) Then

                ColorScale.Add(ThisColor, ColorScales.GetValueRangeString(ThisColor, _selectedColorScale, "0.0"))
                ' Falls back to the sampled value, e.g. 45 becomes "45.00 dB", when the colour
                ' scale returns no range text for that colour.
                If ColorScale(ThisColor) = "" Then ColorScale(ThisColor) = Format(ThisValue, "0.00 dB")

            End If

        Next i

        Dim ChartGroup As ChartGroup

        If ColorScale.Count > 0 Then

            ' Eigene Legende richten
            ChartGroup = chtRose.ChartGroups(1)
            ' The legend entries are added as extra series to chart group 1, whose visibility
            ' RefreshRoseChart ties to _showRoseArrows.
            Dim ChartData = ChartGroup.ChartData
            Dim DS As ChartDataSeries
            With ChartData.SeriesList
                For Each colorEntry In ColorScale.Keys
                    DS = .AddNewSeries()
                    With DS
                        .AutoEnumerate = True
                        ' Each series holds one point at 1.1 times the centre value and has no
                        ' symbol and no line, so it only contributes its fill colour and label to
                        ' the legend.
                        .Y.Add(1.1 * _centerValue)
                        .LegendEntry = True
                        .Label = ColorScale(colorEntry)
                        .SymbolStyle.Shape = SymbolShapeEnum.None
                        .FillStyle.Color1 = colorEntry
                        .LineStyle.Pattern = LinePatternEnum.None
                    End With
                Next
            End With
        End If
    End Sub

    Private Sub RefreshRoseChartAxis()
        ' Outer ring in axis units is two more than the annulus count, e.g. 5 annuli give 7, and
        ' the compass ring lies 5 % further out at 7.35.
        _outerCircleValue = _selectedItem.AnnulusCount + 2
        _compassCircleValue = 1.05 * _outerCircleValue

        With chtRose.ChartArea

            ' X-Achse
            With .AxisX
                .Visible = False
                .AutoMin = False
                .AutoMax = False
                ' With arrows shown, the axis range is widened to the compass ring; otherwise it
                ' ends at the outer ring. The Y axis below uses the same range.
                .Max = IIf(_showRoseArrows, _compassCircleValue, _outerCircleValue)
                .Min = _centerValue
                .AnnoMethod = AnnotationMethodEnum.ValueLabels
                .NoAnnoOverlap = True
                .Text = ""

                ' Gridlines
                .GridMajor.Visible = False
                ' The X axis stays hidden and draws no grid, while the Y axis below shows the
                ' major grid.
                .GridMinor.Visible = False

                ' Rückwärtig 
                .Reversed = _selectedItem.ReversedRevolution
            End With

            ' Y-Achse
            With .AxisY
                .AutoMin = False
                .AutoMax = False
                .Max = IIf(_showRoseArrows, _compassCircleValue, _outerCircleValue)
                .Min = _centerValue
                .AnnoMethod = AnnotationMethodEnum.ValueLabels
                .NoAnnoOverlap = True
                .Text = ""

                ' Gridlines
                .GridMajor.Visible = True
                .GridMinor.Visible = False

            End With

        End With
    End Sub

    Private Sub RefreshRoseChart()

        With chtRose

            ' Zeichnungs-Eigenschaften

            .UseAntiAliasedGraphics = _qualityOutput
            .UseAntiAliasedText = _qualityOutput

            ' Diagrammüberschrift
            chtRose.Header.Text = _tags(0)
            chtRose.Header.Visible = _showDiagramTitle
            chtRose.Header.Style.HorizontalAlignment = AlignHorzEnum.Center
            ' The font is replaced only when it differs from Arial 14, so a new Font object is not
            ' created on every refresh.
            If chtRose.Header.Style.Font Is Nothing OrElse chtRose.Header.Style.Font.Name <> "Arial" OrElse chtRose.Header.Style.Font.Size <> 14 Then chtRose.Header.Style.Font = New Font("Arial", 14)

            ' Runs first because it recomputes _outerCircleValue and _compassCircleValue, so these
            ' are current when the two chart group refreshes after it run.
            RefreshRoseChartAxis()

            RefreshRoseChartGroup0()
            RefreshRoseChartGroup1()
            chtRose.ChartGroups(1).Visible = _showRoseArrows

            ' Strukturinformationen
            RefreshRoseChartLegend()

            ChartTools.ApplyCTag(chtRose)

        End With
    End Sub

    Private Sub UserChangedValue(sender As Object, e As EventArgs)
        ' Events raised while InternalCall is true are ignored.
        If Me.InternalCall = False Then

            ' 1. Absender bestimmmen

            Dim oInputInfo As SenderInfo
            oInputInfo = InputPanelTools.GetInfoFromSender(sender)
            ' A sender that the input panel cannot resolve is ignored, and no refresh follows.
            If oInputInfo Is Nothing Then Exit Sub


            With oInputInfo

                Select Case .ControlName
                    Case "inpcmbColorSystem"
                        _selectedColorScale = CType(.oValue, InputOptionForC1WithObject).ValueAsInteger
                    Case "inpcmbRoseResolution"
                        _selectedAngleResolution = CType(.oValue, InputOptionForC1WithObject).ValueAsInteger
                        ' The combo index is stored as a RoseAngleResolution value and converted
                        ' into the numeric angle step.
                        _angleResolution = EnumWrapper.GetFloatNumberInName(GetType(RoseAngleResolution), CInt(_selectedAngleResolution))

                    Case "inpcmbColorScaleMin"
                        _colorScaleMin = CType(.oValue, InputOptionForC1WithObject).ValueAsInteger
                    Case "inpcmbColorScaleMax"
                        _colorScaleMax = CType(.oValue, InputOptionForC1WithObject).ValueAsInteger
                    Case "inpcmbColorScaleStep"
                        Dim iTmp As Integer
                        iTmp = CType(.oValue, InputOptionForC1WithObject).ValueAsInteger
                        ' Like the angle resolution, the combo index is read as a
                        ' ColorScaleRangeStep value and converted into a numeric step size.
                        _colorScaleStep = EnumWrapper.GetFloatNumberInName(GetType(ColorScaleRangeStep), iTmp)

                    Case "inpchkQuality"
                        _qualityOutput = .bValue
                    Case "inpchkShowArrows"
                        _showRoseArrows = .bValue
                    Case "inpchkReversGroups"
                        _reversChartGroups = .bValue

                    Case "inpchkLegende"
                        _legend = CType(IIf(.bValue, ChtLegend.Oben, ChtLegend.Keine), ChtLegend)
                    Case "inpchkTitel"
                        _showDiagramTitle = .bValue
                    Case "inpcmdEditNaming"
                        ' Opens the naming editor modally on the selected item's labeling with
                        ' Updatable off. The Using block disposes it after the dialog closes, and
                        ' the refresh below then runs.
                        Using e2 As New NamingEditor(_selectedItem.Labeling)
                            e2.Updatable = False
                            e2.ShowDialog()
                        End Using


                    Case "inpchkShowGrid"
                        _showDataTable = .bValue
                    Case "inpchkShowRoseChart"
                        _showRoseChart = .bValue
                    Case "inpchkSectorGrid"
                        _showSectorGrid = .bValue
                    Case "inpchkAnnulusGrid"
                        _showAnnulusGrid = .bValue

                    Case Else
                End Select

            End With

            ' Every resolved sender ends in a full refresh, including control names that match no
            ' case.
            RefreshControls()
        End If
    End Sub

    Private Sub cmdCloseProperties_Click(sender As Object, e As EventArgs) Handles cmdCloseProperties.Click
        ' Unlike the value handlers, this button click runs without an InternalCall check.
        _showProperties = False
        RefreshControls()
    End Sub

    Private Sub ReBuildContextMenu()
        ' ausführen

        AddContextMenuToControl(Controls)

        ' The properties entry is appended only if the chart has a ContextMenuStrip after
        ' AddContextMenuToControl has run.
        If chtRose.ContextMenuStrip IsNot Nothing Then

            ' Trennlinie
            chtRose.ContextMenuStrip.Items.Add(New ToolStripSeparator())

            ' Eigenschaften anzeigen
            Dim cmdShowPropertyBrowser = New ToolStripMenuItem With {
                .Text = "Eigenschaften",
                .CheckOnClick = True
            }
            ' Items.Add returns the new item's position. chtRose_MouseEnter uses that position
            ' together with the "Rose" tag to notice when the menu has been replaced or shortened.
            _indexOfContextProperties = chtRose.ContextMenuStrip.Items.Add(cmdShowPropertyBrowser)
            AddHandler cmdShowPropertyBrowser.Click, AddressOf ShowPropertiesClick
            cmdShowPropertyBrowser.Tag = "Rose"

        End If

        If chtRose.ContextMenu IsNot Nothing Then

        End If
    End Sub

    Private Sub chtRose_MouseEnter(sender As Object, e As EventArgs) Handles chtRose.MouseEnter
        ' Falls das Kontextmenü abhanden kommt
        If chtRose.ContextMenuStrip Is Nothing OrElse chtRose.ContextMenuStrip.Items.Count <= _indexOfContextProperties Then
            ReBuildContextMenu()
        Else
            ' Item anpassen wenn das falsche Menü genutzt wird
            Dim propertiesItem = TryCast(chtRose.ContextMenuStrip.Items(_indexOfContextProperties), ToolStripMenuItem)
            ' Also rebuilds when the item at that index is not the menu item tagged "Rose", e.g.
            ' when another menu now sits on the chart.
            If propertiesItem Is Nothing OrElse propertiesItem.Tag Is Nothing OrElse Not propertiesItem.Tag.ToString = "Rose" Then ReBuildContextMenu()
        End If
    End Sub

    Public Property RosePaneVisible As Boolean
        Get
            Return _showRoseChart
        End Get
        Set(value As Boolean)
            _showRoseChart = value

            ' The pane visibility setters only call RefreshStatus, whereas Legend and
            ' DiagramTitleVisible call the full RefreshControls.
            RefreshStatus()
        End Set
    End Property

    Public Property TablePaneVisible As Boolean
        Get
            Return _showDataTable
        End Get
        Set(value As Boolean)
            _showDataTable = value

            RefreshStatus()
        End Set
    End Property

    Public Overloads Property PropertyPaneVisible As Boolean
        Get
            Return _showProperties
        End Get
        Set(value As Boolean)
            _showProperties = value

            RefreshStatus()
        End Set
    End Property

    Public ReadOnly Property RoseCount As Integer
        Get
            Return _itemList.Count
        End Get
    End Property

    Private Sub RibbonButton1_Click(sender As Object, e As EventArgs)
        ExchangeRibbonTab()
        _ribbonTab.Text = "Befehl ausgeführt"
    End Sub

    Private Sub ribtogDataTable_Click(sender As Object, e As EventArgs) Handles ribtogDataTable.Click
        If Me.InternalCall = False Then
            _showDataTable = ribtogDataTable.Pressed
            RefreshControls()
        End If
    End Sub

    Private Sub ribcmbColorSystem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbColorSystem.SelectedIndexChanged
        If Me.InternalCall = False Then
            _selectedColorScale = ribcmbColorSystem.SelectedIndex
            RefreshControls()
        End If
    End Sub

    Private Sub ribchkColorAutoSchale_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkColorAutoScale.CheckedChanged
        If Me.InternalCall = False Then
            _autoScaleColors = ribchkColorAutoScale.Checked
            ' Switching auto-scaling on runs ScaleColorSystem before the refresh; switching it off
            ' leaves the current range as it is.
            If _autoScaleColors Then ScaleColorSystem()
            RefreshControls()
        End If
    End Sub


    Private Sub ribtogDataRose_Click(sender As Object, e As EventArgs) Handles ribtogDataRose.Click
        If Me.InternalCall = False Then
            _showRoseChart = ribtogDataRose.Pressed
            RefreshControls()
        End If
    End Sub

    Private Sub ribtogRoseSettings_Click(sender As Object, e As EventArgs) Handles ribtogRoseSettings.Click
        If Me.InternalCall = False Then
            _showProperties = ribtogRoseSettings.Pressed
            RefreshControls()
        End If
    End Sub

    Private Sub ribcmbRoseLegend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbRoseLegend.SelectedIndexChanged
        If Me.InternalCall = False Then
            ' The combo index is cast straight to ChtLegend, so the combo items must follow the
            ' enum order Keine, Oben, Links, Rechts, Unten.
            _legend = CType(Me.ribcmbRoseLegend.SelectedIndex, ChtLegend)
            RefreshControls()
        End If
    End Sub

    Private Sub ribchkSectorRingLimits_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkSectorRingLimits.CheckedChanged
        If Me.InternalCall = False Then
            _showSectorGrid = ribchkSectorRingLimits.Checked
            ' One ribbon checkbox drives both the sector grid and the annulus grid, which the
            ' property panel sets separately.
            _showAnnulusGrid = ribchkSectorRingLimits.Checked

            RefreshControls()
        End If
    End Sub

    Private Sub ribchkQualityOutput_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkQualityOutput.CheckedChanged
        If Me.InternalCall = False Then
            _qualityOutput = ribchkQualityOutput.Checked
            RefreshControls()
        End If
    End Sub

    Private Sub ribtxtLegendHeader_ChangeCommitted(sender As Object, e As EventArgs) Handles ribtxtLegendHeader.ChangeCommitted
        If Me.InternalCall = False Then
            ' Stored in _tags(1), which RefreshRoseChartLegend uses as the legend header.
            _tags(1) = ribtxtLegendHeader.Text
            RefreshControls()
        End If
    End Sub

    Private Sub ribchkLegendHeader_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkLegendHeader.CheckedChanged
        If Me.InternalCall = False Then
            _showLegendHeader = ribchkLegendHeader.Checked
            RefreshControls()
        End If
    End Sub

    Private Sub ribtxtDiagramTitle_ChangeCommitted(sender As Object, e As EventArgs) Handles ribtxtDiagramTitle.ChangeCommitted
        If Me.InternalCall = False Then
            ' _tags(0) is the chart header text that RefreshRoseChart applies.
            _tags(0) = ribtxtDiagramTitle.Text
            RefreshControls()
        End If
    End Sub

    Private Sub ribchkDiagramTitle_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkDiagramTitle.CheckedChanged
        If Me.InternalCall = False Then
            _showDiagramTitle = ribchkDiagramTitle.Checked
            RefreshControls()
        End If
    End Sub

    Private Sub ribbutRedoRose_Click(sender As Object, e As EventArgs) Handles ribbutRedoRose.Click
        ' Änderung im Chart verzögern

        chtRose.Visible = False
        ' Refreshes once with a coarse angle step of 10 and then again with 0.5, forcing the rose
        ' to be rebuilt; the chart stays hidden meanwhile. Only the second pass also sets
        ' _selectedAngleResolution.
        _angleResolution = 10
        RefreshControls()
        _selectedAngleResolution = RoseAngleResolution._0dot5_Grad
        _angleResolution = 0.5
        RefreshControls()
        chtRose.Visible = True
    End Sub

    ''' <summary>
    ''' Handles both ValueChanged and ChangeCommitted, so every value change refreshes the controls.
    ''' </summary>
    Private Sub ribnumColorMin_ChangeCommitted(sender As Object, e As EventArgs) Handles ribnumColorMin.ChangeCommitted, ribnumColorMin.ValueChanged
        If Me.InternalCall = False Then
            _colorScaleMin = ribnumColorMin.Value
            RefreshControls()
        End If
    End Sub

    Private Sub ribnumColorStep_ChangeCommitted(sender As Object, e As EventArgs) Handles ribnumColorStep.ChangeCommitted, ribnumColorStep.ValueChanged
        If Me.InternalCall = False Then
            _colorScaleStep = ribnumColorStep.Value
            RefreshControls()
        End If
    End Sub

    Private Sub ribnumColorMax_ChangeCommitted(sender As Object, e As EventArgs) Handles ribnumColorMax.ChangeCommitted, ribnumColorMax.ValueChanged
        If Me.InternalCall = False Then
            _colorScaleMax = ribnumColorMax.Value
            RefreshControls()
        End If
    End Sub

    Public Sub SetColorScale(Scale As ColorScale, Min As Double, Max As Double, [Step] As Double)
        _selectedColorScale = Scale
        _colorScaleMin = Min
        _colorScaleMax = Max
        _colorScaleStep = [Step]
        ' Explicit values switch auto-scaling off; in this file ScaleColorSystem is only triggered
        ' while _autoScaleColors is true.
        _autoScaleColors = False
        RefreshControls()
    End Sub

    Public Function ExportChart(Filename As String) As Image
        ' Renders a 1200 x 800 PNG to the file and loads it back. Image.FromFile keeps the file
        ' locked until the returned image is disposed, which is left to the caller.
        chtRose.SaveImage(Filename, ImageFormat.Png, New Size(1200, 800))

        Return Image.FromFile(Filename)
    End Function

    ''' <summary>
    ''' Writes the data grid to the named sheet of an Open XML Excel workbook, including the fixed
    ''' header cells.
    ''' </summary>
    Public Sub ExportTable(Filename As String, Sheetname As String)

        ' Benötigt
        ' C1.Win.C1FlexGrid

        grdData.SaveExcel(Filename, Sheetname, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.OpenXml)

    End Sub

    Public Property Legend As ChtLegend
        Get
            Return _legend
        End Get
        Set(value As ChtLegend)
            _legend = value
            RefreshControls()
        End Set
    End Property

    Public Property DiagramTitleVisible As Boolean
        Get
            Return _showDiagramTitle
        End Get
        Set(value As Boolean)
            _showDiagramTitle = value
            RefreshControls()
        End Set
    End Property

    Private Sub ribchkReverseRevolution_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkReverseRevolution.CheckedChanged
        If Me.InternalCall = False Then
            ' Writes straight into the selected item, so _selectedItem must not be Nothing when
            ' this ribbon control is used.
            _selectedItem.ReversedRevolution = ribchkReverseRevolution.Checked
            RefreshControls()
        End If
    End Sub

    Private Sub ribnumAdditionalRotation_ValueChanged(sender As Object, e As EventArgs) Handles ribnumAdditionalRotation.ValueChanged
        If Me.InternalCall = False Then
            ' Like the revolution direction, the additional rotation is stored on the selected
            ' item rather than in an editor field.
            _selectedItem.Rotation = ribnumAdditionalRotation.Value
            RefreshControls()
        End If
    End Sub

End Class
End Namespace
