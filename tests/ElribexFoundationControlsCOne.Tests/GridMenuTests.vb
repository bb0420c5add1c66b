Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Controls.COne
Imports Xunit

''' <summary>
''' The "UI" collection makes xUnit run these tests one after another, because they share the
''' clipboard, open forms and modal dialogs.
''' </summary>
<Collection("UI")>
Public Class GridMenuTests
    Inherits UITest

    ''' <summary>
    ''' A shown form with a 5 by 4 grid named grdData. Only cells of rows 1 to 4 and columns 1 to 3
    ''' get text, so row 0 and column 0 stay empty. For example, grid(2, 3) holds "r2c3".
    ''' </summary>
    Private Shared Function GridForm(ByRef grid As C1FlexGrid) As MenuForm
        Dim f As New MenuForm()
        grid = New C1FlexGrid With {.Dock = DockStyle.Fill, .Name = "grdData"}
        grid.Rows.Count = 5 : grid.Cols.Count = 4
        For r As Integer = 1 To 4
            For c As Integer = 1 To 3
                grid(r, c) = "r" & r & "c" & c
            Next
        Next
        f.Controls.Add(grid)
        f.Show()
        f.AddMenus()
        Return f
    End Function

    ''' <summary>Clicks the menu command with this text, wherever it sits in the grid's menu.</summary>
    Private Shared Sub Command(grid As C1FlexGrid, text As String)
        ' NotNull gives a clear failure when the text is missing, before PerformClick could fail
        ' on Nothing.
        Dim item = Find(grid.ContextMenuStrip.Items, text)
        Assert.NotNull(item)
        item.PerformClick()
    End Sub
    ''' <summary>
    ''' A depth-first search through the items and all their drop-downs. Items that are not
    ''' ToolStripMenuItem, such as separators, are skipped. It returns the first item whose text
    ''' matches exactly, or Nothing if none matches.
    ''' </summary>
    Private Shared Function Find(items As ToolStripItemCollection, text As String) As ToolStripMenuItem
        For Each i As ToolStripItem In items
            Dim mi = TryCast(i, ToolStripMenuItem)
            If mi Is Nothing Then Continue For
            If mi.Text = text Then Return mi
            Dim inner = Find(mi.DropDownItems, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub CopyPutsTheTableOnTheClipboard()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            grid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndColumnHeaders
            ' Select(2, 2, 3, 3) covers rows 2 and 3 and columns 2 and 3, so the plain copy gives
            ' four cells and no headers, even though the grid's mode includes column headers.
            ' TrimEnd drops the trailing line break.
            grid.Select(2, 2, 3, 3)
            Command(grid, "ausgewählten Bereich kopieren")
            Assert.Equal("r2c2" & vbTab & "r2c3" & vbCrLf & "r3c2" & vbTab & "r3c3", Clipboard.GetText().TrimEnd(vbCr, vbLf))
            ' Each copy puts the grid's own copy mode back.
            Assert.Equal(ClipboardCopyModeEnum.DataAndColumnHeaders, grid.ClipboardCopyMode)
            Command(grid, "ausgewählten Bereich mit Kopfzeilen kopieren")
            Assert.Equal(ClipboardCopyModeEnum.DataAndColumnHeaders, grid.ClipboardCopyMode)
            ' The whole-table copy must reach from r1c1 to r4c3 whatever the current selection is.
            Command(grid, "gesamte Tabelle kopieren")
            Dim all As String = Clipboard.GetText()
            Assert.Contains("r1c1", all)
            Assert.Contains("r4c3", all)
            ' The selection is as before.
            Assert.Equal(2, grid.Row) : Assert.Equal(3, grid.RowSel)
        End Using
    End Sub

    <Fact>
    Public Sub HideAndShowRowsAndColumns()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            ' Rows 1 and 2 and columns 2 and 3. Hiding them leaves row 3 and column 1 visible.
            grid.Select(1, 2, 2, 3)
            Command(grid, "ausgewählte Spalte(n) ausblenden")
            Command(grid, "ausgewählte Zeile(n) ausblenden")
            Assert.False(grid.Cols(2).Visible) : Assert.False(grid.Cols(3).Visible) : Assert.True(grid.Cols(1).Visible)
            Assert.False(grid.Rows(1).Visible) : Assert.False(grid.Rows(2).Visible) : Assert.True(grid.Rows(3).Visible)
            Command(grid, "alle Spalten einblenden")
            Command(grid, "alle Zeilen einblenden")
            Assert.True(grid.Cols(3).Visible)
            Assert.True(grid.Rows(2).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MenuMadeWithoutTheGridWorksOnBackwardSelections()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            ' The submenu commands find the grid the menu is opened on.
            grid.ContextMenuStrip = New TableEditContextMenu().GetSimpleMenu()
            ' The non-public source_control field is set by reflection, so the strip reports the
            ' grid as the control it was opened on.
            GetType(ContextMenuStrip).GetField("source_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(grid.ContextMenuStrip, grid)
            ' Selected from right to left and from bottom to top.
            grid.Select(3, 3, 2, 2)
            Command(grid, "ausgewählte Spalte(n) ausblenden")
            Command(grid, "ausgewählte Zeile(n) ausblenden")
            Assert.False(grid.Cols(2).Visible) : Assert.False(grid.Cols(3).Visible) : Assert.True(grid.Cols(1).Visible)
            Assert.False(grid.Rows(2).Visible) : Assert.False(grid.Rows(3).Visible) : Assert.True(grid.Rows(1).Visible)
            ' With the same backward selection, the columns and rows between and including 2 and 3
            ' come back.
            Command(grid, "alle Spalten zwischen den ausgewählten Spalten einblenden")
            Command(grid, "alle Zeilen zwischen den ausgewählten Zeilen einblenden")
            Assert.True(grid.Cols(2).Visible) : Assert.True(grid.Rows(2).Visible)
            ' The widths fit the text on such a selection as well.
            grid.Cols(2).Width = 10
            Command(grid, "Spaltenbreite an Zelleninhalt anpassen")
            Assert.True(grid.Cols(2).Width > 10)
        End Using
    End Sub

    <Fact>
    Public Sub FreezeAndUnfreeze()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            ' A single cell in row 3, column 2. Freezing gives Rows.Frozen 3 and Cols.Frozen 2,
            ' and unfreezing sets both back to 0.
            grid.Select(3, 2)
            Command(grid, "ausgewählte Zeilen einfrieren")
            Command(grid, "ausgewählte Spalten einfrieren")
            Assert.Equal(3, grid.Rows.Frozen)
            Assert.Equal(2, grid.Cols.Frozen)
            Command(grid, "Einfrieren aufheben")
            Assert.Equal(0, grid.Rows.Frozen)
            Assert.Equal(0, grid.Cols.Frozen)
        End Using
    End Sub

    <Fact>
    Public Sub FontGetsLargerAndSmaller()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            ' Each command changes the size by one point. One step up and two down end at the
            ' starting size minus 1.
            Dim size As Single = grid.Font.Size
            Command(grid, "Schrift größer")
            Assert.Equal(size + 1, grid.Font.Size)
            Command(grid, "Schrift kleiner")
            Command(grid, "Schrift kleiner")
            Assert.Equal(size - 1, grid.Font.Size)
            ' At one point the font stays as it is.
            grid.Font = New Drawing.Font(grid.Font.FontFamily, 1)
            Command(grid, "Schrift kleiner")
            Assert.Equal(1.0F, grid.Font.Size)
        End Using
    End Sub

    <Fact>
    Public Sub AutosizeFitsTheColumnToItsText()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            ' Column 2 is narrowed to 10 pixels and row 3 gets a long text. After autosizing, the
            ' column must be wider than the measured width of just the first part of that text in
            ' the grid's font.
            grid.Cols(2).Width = 10
            grid(3, 2) = "ein ziemlich langer Zelleninhalt"
            grid.Select(3, 2)
            Command(grid, "Spaltenbreite an Zelleninhalt anpassen")
            Assert.True(grid.Cols(2).Width > TextRenderer.MeasureText("ein ziemlich langer", grid.Font).Width)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsExcelWritesAWorkbook()
        Dim grid As C1FlexGrid = Nothing
        Dim file As String = Nothing
        UI.OnOwnDesktop(Sub(desk)
        ' Despite the "xlm" extension, the file is read back as a zip with "xl/" entries, so the
        ' command writes a zipped workbook under the given name.
        file = Path.Combine(desk, "tabelle.xlm")
        Using f = GridForm(grid)
            UI.WhenOpen(Function(d) d.GetType.FullName.EndsWith("+DialogForm"),
                        Sub(d)
                            UI.FindControl(Of ComboBox)(d, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                            UI.FindControl(Of Button)(d, Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                        End Sub, f)
            Command(grid, "als EXCEL-Tabelle speichern")
        End Using
        End Sub)
        ' Checked after OnOwnDesktop has returned; file was set inside it.
        Assert.True(IO.File.Exists(file))
        Using zip = ZipFile.OpenRead(file)
            ' All entries under "xl/" are joined into one string, so the cell text is found
            ' whether it sits in a sheet or in a shared string part.
            Dim all As String = String.Join("", zip.Entries.Where(Function(e) e.FullName.StartsWith("xl/")).Select(Function(e) New StreamReader(e.Open()).ReadToEnd()))
            Assert.Contains("r4c3", all)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub LayoutDialogHidesTheGridAndSetsTheCopyMode()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid)
            UI.WhenOpen(Function(d) TypeOf d Is TableEdit,
                        Sub(d)
                            Dim te = CType(d, TableEdit)
                            ' Index 4 of the copy mode list gives DataAndAllHeaders, and the
                            ' checked visibility box hides the grid, as the assertions after Close
                            ' show. The dialog also leaves a ChartTag on the grid.
                            te.inpcmbClipBoardCopyMode.SelectedIndex = 4
                            te.InpChkVisible.Checked = True
                            te.Close()
                        End Sub)
            Command(grid, "Layout, Ausgabe und Sortierung ...")
            Assert.Equal(ClipboardCopyModeEnum.DataAndAllHeaders, grid.ClipboardCopyMode)
            Assert.False(grid.Visible)
            Assert.IsType(Of ChartTag)(grid.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub LayoutDialogKeepsTheTableTagOfTheGrid()
        Dim grid As C1FlexGrid = Nothing
        Using f = GridForm(grid), other As New TableEdit()
            ' The TableTag comes from another dialog. Assert.Same checks that the very same object
            ' stays on the grid after the layout dialog has opened and closed.
            Dim tag As New TableTag(other)
            grid.Tag = tag
            UI.WhenOpen(Function(d) TypeOf d Is TableEdit, Sub(d) d.Close())
            Command(grid, "Layout, Ausgabe und Sortierung ...")
            Assert.Same(tag, grid.Tag)
        End Using
    End Sub

End Class
