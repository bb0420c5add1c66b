Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1Chart
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Controls.COne
Imports Xunit

<Collection("UI")>
Public Class ChartMenuTests
    Inherits UITest

    Private Shared Function ChartForm(ByRef chart As C1Chart) As MenuForm
        Dim f As New MenuForm()
        chart = New C1Chart With {.Dock = DockStyle.Fill, .Name = "chtData"}
        Dim s As ChartDataSeries = chart.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        s.Label = "Pegel"
        s.X.CopyDataIn(New Double() {1, 2, 3, 4})
        s.Y.CopyDataIn(New Double() {40, 45, 43, 50})
        chart.Header.Text = "Messung"
        f.ClientSize = New Size(500, 400)
        f.Controls.Add(chart)
        f.Show()
        f.AddMenus()
        Return f
    End Function

    ''' <summary>Gives the chart the strip menu, as if opened on it by a right click, and runs the steps.</summary>
    Private Shared Sub WithStrip(chart As C1Chart, steps As Action(Of ContextMenuStrip))
        Dim strip = New ChartEditContextMenu().GetSimpleMenu()
        chart.ContextMenuStrip = strip
        GetType(ContextMenuStrip).GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(strip, chart)
        steps(strip)
    End Sub
    Private Shared Sub Command(strip As ContextMenuStrip, text As String)
        strip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = text).PerformClick()
    End Sub

    <Fact>
    Public Sub CopyPutsThePictureOnTheClipboard()
        ' (The Office sizes copy the picture, read it back from the clipboard and put it there
        ' again; Mono's clipboard gives no picture back, so they can't run here.)
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            WithStrip(chart, Sub(strip)
                Clipboard.Clear()
                Command(strip, "In Zwischenablage kopieren")
                Assert.True(Clipboard.ContainsImage())
            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SaveToFileWritesAPicture()
        Dim chart As C1Chart = Nothing
        Dim file As String = Path.Combine(Path.GetTempPath(), "chart" & Guid.NewGuid.ToString("N") & ".png")
        Using f = ChartForm(chart)
            WithStrip(chart, Sub(strip)
                UI.WhenOpen(Function(d) d.GetType.FullName.EndsWith("+DialogForm"),
                            Sub(d)
                                UI.FindControl(Of ComboBox)(d, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                UI.FindControl(Of Button)(d, Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                            End Sub, f)
                Command(strip, "In Datei speichern ...")
            End Sub)
        End Using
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
    Public Sub AnnotationsAddALabelToTheChart()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            UI.ClickMenuItem(chart.ContextMenu, chart, "Beschriftungen und Kommentare bearbeiten")
            Dim dlg = Application.OpenForms.OfType(Of ChartAnnotiations).Single
            UI.RaiseClick(dlg.ribbutNewLabel)
            dlg.ribtxtLabelText.Text = "Spitze"
            dlg.Close()
            Assert.Equal(1, chart.ChartLabels.LabelsCollection.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SeriesCopyPutsTheValuesOnTheClipboard()
        Dim chart As C1Chart = Nothing
        Using f = ChartForm(chart)
            Clipboard.Clear()
            UI.ClickWhenOpen("OK")
            UI.ClickMenuItem(chart.ContextMenu, chart, "Datenreihen in die Zwischenablage kopieren", "Datenreihen gegen die linken Y-Achse")
            ' X and Y of the plain series; its empty Y1, Y2, Y3 give empty cells, as does the row past the end.
            Dim rows As String() = Clipboard.GetText().Replace(vbTab, "|").Split({vbCrLf}, StringSplitOptions.None)
            Assert.Equal({"X|Y|Y1|Y2|Y3|", "1|40||||", "2|45||||", "3|43||||", "4|50||||", "|||||", ""}, rows.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub OutputDialogWritesTheChartUnderTheGeneratedName()
        Dim chart As C1Chart = Nothing
        Dim desk As String = Path.Combine(Path.GetTempPath(), "desk" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(desk)
        Dim oldDesk As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desk)
        Try
            Using f = ChartForm(chart)
                UI.ClickMenuItem(chart.ContextMenu, chart, "Ausgabe-Dialog für das Diagramm")
                Dim dlg = Application.OpenForms.OfType(Of ChartDialog).Single
                dlg.ribchkFilenameSelection.Checked = True
                Dim name As String = dlg.ribtxtOutputFilename.Text
                Assert.Equal(desk, Path.GetDirectoryName(name))
                Assert.EndsWith(".png", name)
                UI.RaiseClick(dlg.ribbutOutputToFile)
                Assert.True(IO.File.Exists(name))
                dlg.Close()
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", oldDesk)
        End Try
    End Sub

    <Fact>
    Public Sub NumberBoxEditorSetsTheDecimalPlaces()
        Using f As New MenuForm()
            Dim ribbon As New C1Ribbon()
            Dim tab As New RibbonTab With {.Text = "Start"}
            Dim group As New RibbonGroup With {.Text = "Werte"}
            Dim box As New RibbonNumericBox With {.Name = "ribnumHeight", .DecimalPlaces = 1, .Maximum = 100, .Minimum = 0}
            group.Items.Add(box)
            tab.Groups.Add(group)
            ribbon.Tabs.Add(tab)
            f.Controls.Add(ribbon)
            f.Show()
            f.AddMenus()
            Dim menu = Assert.IsType(Of RibbonNumContextMenu)(box.ContextMenuStrip)
            UI.WhenOpen(Function(d) TypeOf d Is InputNumDialog,
                        Sub(d)
                            Dim dlg = CType(d, InputNumDialog)
                            Assert.Equal("100", dlg.inptxtMaximum.Text)
                            dlg.inpnumDecimalplaces.Value = 3
                            dlg.Close()
                        End Sub)
            menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Editieren").PerformClick()
            Assert.Equal(3, box.DecimalPlaces)
        End Using
    End Sub

End Class
