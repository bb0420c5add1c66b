Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1Chart
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Controls.COne
Imports Xunit

''' <summary>
''' The "UI" collection makes xUnit run these tests one after another rather than in parallel with
''' other classes in that collection, which matters because they share the clipboard,
''' Application.OpenForms and modal dialogs.
''' </summary>
<Collection("UI")>
Public Class ChartMenuTests
    Inherits UITest

    ''' <summary>
    ''' Builds a shown 500 by 400 form whose only control is a chart named chtData with one series
    ''' of four points (X 1 to 4, Y 40, 45, 43, 50) and the header "Messung". The chart comes back
    ''' through the ByRef parameter and the form as the result, which the caller disposes.
    ''' </summary>
    Private Shared Function ChartForm(ByRef chart As C1Chart) As MenuForm
        Dim f As New MenuForm()
        chart = New C1Chart With {.Dock = DockStyle.Fill, .Name = "chtData"}
        ' The series is added to the first chart group, so the tests later reach it as
        ' ChartGroups(0).ChartData.SeriesList(0).
        Dim s As ChartDataSeries = chart.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        s.Label = "Pegel"
        s.X.CopyDataIn(New Double() {1, 2, 3, 4})
        s.Y.CopyDataIn(New Double() {40, 45, 43, 50})
        chart.Header.Text = "Messung"
        f.ClientSize = New Size(500, 400)
        f.Controls.Add(chart)
        f.Show()
        ' AddMenus runs last, once the chart sits on the shown form. Tests that use
        ' chart.ContextMenu rely on the menus it attaches.
        f.AddMenus()
        Return f
    End Function

    ''' <summary>Gives the chart the strip menu, as if opened on it by a right click, and runs the steps.</summary>
    Private Shared Sub WithStrip(chart As C1Chart, steps As Action(Of ContextMenuStrip))
        ' The strip is a fresh one from GetSimpleMenu, not the menu AddMenus attached, so its
        ' commands are tested on their own.
        Dim strip = New ChartEditContextMenu().GetSimpleMenu()
        chart.ContextMenuStrip = strip
        ' Writes the strip's non-public source_control field by reflection, so the strip reports
        ' the chart as the control it was opened on, as a right click would otherwise set it.
        GetType(ContextMenuStrip).GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(strip, chart)
        steps(strip)
    End Sub
    Private Shared Sub Command(strip As ContextMenuStrip, text As String)
        ' Only top-level items are searched, and the text must match exactly. Single throws when
        ' no item or more than one item carries the text, so a renamed or duplicated entry fails
        ' the test.
        strip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = text).PerformClick()
    End Sub

    <Fact>
    Public Sub CopyPutsThePictureOnTheClipboard()
        ' (The Office sizes copy the picture, read it back from the clipboard and put it there
        ' again; Mono's clipboard gives no picture back, so they can't run here.)
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            WithStrip(chart, Sub(strip)
                ' The clipboard is emptied first, so ContainsImage can only turn true through the
                ' copy command.
                Clipboard.Clear()
                Command(strip, "In Zwischenablage kopieren")
                Assert.True(Clipboard.ContainsImage())
            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SaveToFileWritesAPicture()
        Dim chart As C1Chart = Nothing
        ' A GUID in "N" format gives a unique file name, so repeated runs never meet an old
        ' picture.
        Dim file As String = Path.Combine(Path.GetTempPath(), "chart" & Guid.NewGuid.ToString("N") & ".png")
        Using f = ChartForm(chart)
            WithStrip(chart, Sub(strip)
                ' The handler is armed before the click that opens the save dialog. That dialog is
                ' recognised by a type name ending in "+DialogForm". The path goes into its
                ' editable ComboBox, and the Save button is pressed; the ampersand is removed
                ' before comparing, so a mnemonic in the caption does not stop the match.
                UI.WhenOpen(Function(d) d.GetType.FullName.EndsWith("+DialogForm"),
                            Sub(d)
                                UI.FindControl(Of ComboBox)(d, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                UI.FindControl(Of Button)(d, Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                            End Sub, f)
                Command(strip, "In Datei speichern ...")
            End Sub)
        End Using
        ' The file is read only after the form is disposed. A width over 100 pixels shows that a
        ' real chart picture was written. Image.FromFile holds the file until the image is
        ' disposed, so Delete comes after the Using block.
        Using img = Image.FromFile(file)
            Assert.True(img.Width > 100)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub PropertySheetSetsTheTitle()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            WithStrip(chart, Sub(strip)
                ' The sheet changes the header text and unchecks its visibility, then closes. The
                ' assertion after the click shows that the chart carries the new text once the
                ' sheet has closed.
                UI.WhenOpen(Function(d) TypeOf d Is Eigenschaften,
                            Sub(d)
                                Dim sheet = CType(d, Eigenschaften)
                                sheet.itbHeader.Text = "Nachtpegel"
                                sheet.inpChkHeaderVisible.Checked = False
                                sheet.Close()
                            End Sub)
                Command(strip, "Einstellungen")
            End Sub)
            Assert.Equal("Nachtpegel", chart.Header.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PropertySheetReadsItsTagAndExportsAtTheSourceSize()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            ' A Tag of another type is left alone.
            chart.Tag = "fremd"
            ' Constructing the sheet on a chart whose Tag is a plain string must not throw.
            Using sheet As New Eigenschaften(chart)
            End Using
            Using first As New Eigenschaften()
                ' The ChartTag is built from a throwaway sheet with KeepLayout and the Purist
                ' style. The sheet is disposed, but the tag stays on the chart.
                chart.Tag = New ChartTag(first) With {.KeepLayout = True, .ChartStyle = ChartTools.ChartStyle.Purist}
            End Using
            ' A second sheet opened on the chart must read the tag and leave its Purist style in
            ' place, not overwrite it with its own defaults.
            Using sheet As New Eigenschaften(chart)
                Assert.Equal(ChartTools.ChartStyle.Purist, CType(chart.Tag, ChartTag).ChartStyle)
            End Using
            Dim file As String = Path.Combine(Path.GetTempPath(), "chart" & Guid.NewGuid.ToString("N") & ".png")
            Using sheet As New Eigenschaften()
                ' Width and height 0 with the AsIs ratio. The assertion that the image size equals
                ' chart.Size shows that these zeros mean the source chart's own size.
                sheet.OutputForOfficeAll(file, 0, 0, ChartOutputRatio.AsIs, chart)
            End Using
            Using img = Image.FromFile(file)
                Assert.Equal(chart.Size, img.Size)
            End Using
            IO.File.Delete(file)
        End Using
    End Sub

    <Fact>
    Public Sub AnnotationsAddALabelToTheChart()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            ' This goes through chart.ContextMenu, the menu AddMenus attached. The annotation
            ' dialog stays open without blocking, so it is then found among the open forms; Single
            ' fails if none or two are open.
            UI.ClickMenuItem(chart.ContextMenu, chart, "Beschriftungen und Kommentare bearbeiten")
            Dim dlg = Application.OpenForms.OfType(Of ChartAnnotiations).Single
            ' The dialog edits its own chart, dlg.chtChart. The single label on the source chart
            ' after Close shows that the new label reaches the source chart by the time the dialog
            ' closes.
            UI.RaiseClick(dlg.ribbutNewLabel)
            dlg.ribtxtLabelText.Text = "Spitze"
            dlg.Close()
            Assert.Equal(1, chart.ChartLabels.LabelsCollection.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AnnotationsKeepTheFontOfTheLabelTheyShow()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            Dim label = chart.ChartLabels.LabelsCollection.AddNewLabel()
            label.Text = "Spitze"
            ' This Font constructor measures in points, so SizeInPoints on the dialog's copy must
            ' read 14 if the font was carried over.
            label.Style.Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
            Using dlg As New ChartAnnotiations(chart)
                Dim font = dlg.chtChart.ChartLabels.LabelsCollection(0).Style.Font
                Assert.True(font.Bold)
                Assert.Equal(14, font.SizeInPoints)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AnnotationsShapeCommandsWithoutASelectedShapeChangeNothing()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            ' Two alarm zones exist, but none is selected in the dialog when it opens.
            chart.ChartArea.PlotArea.AlarmZones.AddNewZone()
            chart.ChartArea.PlotArea.AlarmZones.AddNewZone()
            Using dlg As New ChartAnnotiations(chart)
                dlg.Show()
                ' Moving the X position box while no shape is selected must leave the zones as
                ' they are.
                dlg.ribnumShapePosX.Value = dlg.ribnumShapePosX.Minimum
                UI.RaiseClick(dlg.ribbutShapeMoveToFront)
                ' Move to front with no selection still leaves exactly the two zones.
                Assert.Equal(2, dlg.chtChart.ChartArea.PlotArea.AlarmZones.Count)
                UI.RaiseClick(dlg.ribbutNewShape)
                UI.RaiseClick(dlg.ribbutSpapeDeleteAll)
                ' The size boxes no longer show the deleted shape.
                Assert.Equal(0D, dlg.ribnumShapeSizeX.Value)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SeriesCopyPutsTheValuesOnTheClipboard()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            Clipboard.Clear()
            ' Armed before the menu click, so that an OK button in a window opened during the copy
            ' is pressed and the test goes on.
            UI.ClickWhenOpen("OK")
            ' The command sits in a submenu: the first text names the top item, the second the
            ' entry for the left Y axis.
            UI.ClickMenuItem(chart.ContextMenu, chart, "Datenreihen in die Zwischenablage kopieren", "Datenreihen gegen die linken Y-Achse")
            ' X and Y of the plain series; its empty Y1, Y2, Y3 give empty cells, as does the row past the end.
            Dim rows As String() = Clipboard.GetText().Replace(vbTab, "|").Split({vbCrLf}, StringSplitOptions.None)
            ' Skip(2) drops the two lines before the column names. The trailing "|" on each row
            ' shows that every cell, the last included, ends with a tab.
            Assert.Equal({"X|Y|Y1|Y2|Y3|", "1|40||||", "2|45||||", "3|43||||", "4|50||||", "|||||", ""}, rows.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub OutputDialogWritesTheChartUnderTheGeneratedName()
        Dim chart As C1Chart = Nothing
        ' OnOwnDesktop hands in a folder as desk. The generated output name must lie directly in
        ' it.
        UI.OnOwnDesktop(Sub(desk)
            Using f = ChartForm(chart)
                UI.ClickMenuItem(chart.ContextMenu, chart, "Ausgabe-Dialog für das Diagramm")
                Dim dlg = Application.OpenForms.OfType(Of ChartDialog).Single
                ' Checking the file name selection fills ribtxtOutputFilename with a generated
                ' name, which the next lines read.
                dlg.ribchkFilenameSelection.Checked = True
                Dim name As String = dlg.ribtxtOutputFilename.Text
                Assert.Equal(desk, Path.GetDirectoryName(name))
                Assert.EndsWith(".png", name)
                UI.RaiseClick(dlg.ribbutOutputToFile)
                Assert.True(IO.File.Exists(name))
                dlg.Close()
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub OutputDialogKeepsTheChartsHatchingBorderAndLinePattern()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            ' Hatching, a raised border and a dashed line are set on the source chart before the
            ' dialog opens. The dialog's own chart must keep them, and the pattern label must show
            ' the name ChartTools gives Dash.
            chart.ChartArea.PlotArea.HatchStyle = HatchStyleEnum.DiagonalCross
            chart.ChartArea.Style.Border.BorderStyle = BorderStyleEnum.Raised
            chart.ChartGroups(0).ChartData.SeriesList(0).LineStyle.Pattern = LinePatternEnum.Dash
            Using dlg As New ChartDialog(chart)
                Assert.Equal(HatchStyleEnum.DiagonalCross, dlg.chtChart.ChartArea.PlotArea.HatchStyle)
                Assert.Equal(BorderStyleEnum.Raised, dlg.chtChart.ChartArea.Style.Border.BorderStyle)
                Assert.Equal(ChartTools.GetNameOfLinePattern(LinePatternEnum.Dash), dlg.riblblDataseriesLinePattern.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OutputDialogsColourButtonsColourTheirOwnPartOnly()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            Using dlg As New ChartDialog(chart)
                dlg.Show()
                ' The X axis colour is kept, to prove that the first axis button leaves it
                ' unchanged.
                Dim x As Color = dlg.chtChart.ChartArea.AxisX.ForeColor
                ' The colour editor opened by the button gets red and closes. Colours are compared
                ' with ToArgb, because a named Color.Red does not equal an unnamed colour of the
                ' same value.
                UI.WhenOpen(Function(d) TypeOf d Is Editors.KnownColorEditor,
                            Sub(d)
                                CType(d, Editors.KnownColorEditor).Color = Color.Red
                                d.Close()
                            End Sub)
                ' The first axis button colours AxisY and the second AxisY2, as the assertions
                ' show; AxisX keeps its colour.
                UI.RaiseClick(dlg.ribcolAxis1)
                Assert.Equal(Color.Red.ToArgb, dlg.chtChart.ChartArea.AxisY.ForeColor.ToArgb)
                Assert.Equal(x, dlg.chtChart.ChartArea.AxisX.ForeColor)
                UI.WhenOpen(Function(d) TypeOf d Is Editors.KnownColorEditor,
                            Sub(d)
                                CType(d, Editors.KnownColorEditor).Color = Color.Blue
                                d.Close()
                            End Sub)
                UI.RaiseClick(dlg.ribcolAxis2)
                Assert.Equal(Color.Blue.ToArgb, dlg.chtChart.ChartArea.AxisY2.ForeColor.ToArgb)
                ' The title colour pickers colour the header and footer.
                dlg.ribcolHeader.Color = Color.Green
                dlg.ribcolFooter.Color = Color.Olive
                Assert.Equal(Color.Green.ToArgb, dlg.chtChart.Header.Style.ForeColor.ToArgb)
                Assert.Equal(Color.Olive.ToArgb, dlg.chtChart.Footer.Style.ForeColor.ToArgb)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OutputDialogOverwritesNeitherADeclinedFileNorTheSavedLayout()
        Dim chart As C1Chart = Nothing
        UI.OnOwnDesktop(Sub(desk)
            Using f = ChartForm(chart)
                Using dlg As New ChartDialog(chart)
                    dlg.Show()
                    ' Checking and then unchecking leaves a generated name in the box. That name
                    ' is then written with "alt", so an earlier file already exists.
                    dlg.ribchkFilenameSelection.Checked = True
                    dlg.ribchkFilenameSelection.Checked = False
                    Dim name As String = dlg.ribtxtOutputFilename.Text
                    File.WriteAllText(name, "alt")
                    ' The layout is saved through the save dialog into the desk folder. Afterwards
                    ' the output name box must still hold the same name.
                    Dim layout As String = Path.Combine(desk, "Vorlage.chartlayout")
                    UI.WhenOpen(Function(d) d.GetType.FullName.EndsWith("+DialogForm"),
                                Sub(d)
                                    UI.FindControl(Of ComboBox)(d, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = layout
                                    UI.FindControl(Of Button)(d, Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                End Sub, dlg)
                    UI.RaiseClick(dlg.ribbutLayoutSaveFile)
                    Assert.True(File.Exists(layout))
                    Assert.Equal(name, dlg.ribtxtOutputFilename.Text)
                    ' The file exists: "No" asks for another name, and cancelling that writes nothing.
                    UI.WhenOpen(Function(d) UI.FindControl(Of Button)(d, Function(b) b.Text = "No") IsNot Nothing,
                                Sub(d)
                                    UI.WhenOpen(Function(o) o.GetType.FullName.EndsWith("+DialogForm"),
                                                Sub(o) UI.FindControl(Of Button)(o, Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick(), dlg)
                                    UI.FindControl(Of Button)(d, Function(b) b.Text = "No").PerformClick()
                                End Sub, dlg)
                    UI.RaiseClick(dlg.ribbutOutputToFile)
                    ' The old content "alt" shows that neither the declined file nor the cancelled
                    ' choice was written.
                    Assert.Equal("alt", File.ReadAllText(name))
                End Using
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub StripOffersTheSquareOfficeSizes()
        ' GetSimpleMenu needs no form or chart here. Exactly four top-level items contain
        ' "Quadrat".
        Dim strip = New ChartEditContextMenu().GetSimpleMenu()
        Assert.Equal(4, strip.Items.OfType(Of ToolStripMenuItem).Count(Function(i) i.Text.Contains("Quadrat")))
    End Sub

    <Fact>
    Public Sub NumberBoxEditorSetsTheDecimalPlaces()
        Using f As New MenuForm()
            Dim ribbon As New C1Ribbon()
            Dim tab As New RibbonTab With {.Text = "Start"}
            Dim group As New RibbonGroup With {.Text = "Werte"}
            ' The box has 1 decimal place and a range of 0 to 100. The dialog later shows the
            ' maximum as "100", and the test changes the decimals to 3.
            Dim box As New RibbonNumericBox With {.Name = "ribnumHeight", .DecimalPlaces = 1, .Maximum = 100, .Minimum = 0}
            group.Items.Add(box)
            tab.Groups.Add(group)
            ribbon.Tabs.Add(tab)
            f.Controls.Add(ribbon)
            f.Show()
            ' AddMenus finds the numeric box inside the ribbon. IsType checks that its strip is
            ' exactly a RibbonNumContextMenu, not a subtype.
            f.AddMenus()
            Dim menu = Assert.IsType(Of RibbonNumContextMenu)(box.ContextMenuStrip)
            UI.WhenOpen(Function(d) TypeOf d Is InputNumDialog,
                        Sub(d)
                            Dim dlg = CType(d, InputNumDialog)
                            Assert.Equal("100", dlg.inptxtMaximum.Text)
                            dlg.inpnumDecimalplaces.Value = 3
                            dlg.Close()
                        End Sub)
            ' "Editieren" opens the InputNumDialog. After the dialog closes, the box carries the 3
            ' decimal places chosen in it.
            menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Editieren").PerformClick()
            Assert.Equal(3, box.DecimalPlaces)
        End Using
    End Sub

End Class
