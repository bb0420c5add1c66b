Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.XML
Imports Xunit

''' <summary>The rules and error paths the jobs rest on.</summary>
<Collection("UI")>
Public Class RulesTests
    Inherits UITest

    ''' <summary>
    ''' Each row pairs a style, which may mix button, icon, default-button and modality flags, with
    ''' the caption to click and the result it must give, so the extra flags are shown not to change
    ''' which result a button returns.
    ''' </summary>
    <Theory>
    <InlineData(MsgBoxStyle.YesNoCancel, "Cancel", MsgBoxResult.Cancel)>
    <InlineData(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "OK", MsgBoxResult.Ok)>
    <InlineData(MsgBoxStyle.AbortRetryIgnore, "Retry", MsgBoxResult.Retry)>
    <InlineData(MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.SystemModal, "Yes", MsgBoxResult.Yes)>
    Public Sub MessageBoxStylesGiveTheirButtonsAndResults(style As MsgBoxStyle, button As String, result As MsgBoxResult)
        ' The click is scheduled before the call because MSGBox blocks until its dialog closes;
        ' the timer set up by ClickWhenOpen fires inside the dialog's own message loop and presses
        ' the button there.
        UI.ClickWhenOpen(button)
        Assert.Equal(result, ccMSGBox.MSGBox("Frage", style, "Titel"))
    End Sub

    <Fact>
    Public Sub MessageBoxShownAgainWithoutTimerWaitsAndAbortRetryIgnoreDefaultsToItsFirstButton()
        ' The same box instance is shown twice, first with a timer and then without one.
        Using box As New ccMSGBox()
            ' The timed showing closes itself.
            Assert.Equal(MsgBoxResult.Abort, box.ShowWithTimer(400))
            ' This wait is set before the second showing because ShowWithTimer blocks until the
            ' dialog closes.
            UI.WhenOpen(Function(f) UI.FindControl(Of Button)(f, Function(b) b.Text = "OK") IsNot Nothing,
                        Sub(f)
                            ' Pumping 600 ms, longer than the 400 ms of the first showing, gives a
                            ' leftover timer the chance to close the box; since such a close would
                            ' return Abort, the result Ok proves that the box waited for the
                            ' click.
                            UI.Pump(600)
                            UI.FindControl(Of Button)(f, Function(b) b.Text = "OK").PerformClick()
                        End Sub)
            Assert.Equal(MsgBoxResult.Ok, box.ShowWithTimer(0))
        End Using
        ' The accept button is read inside the handler, before the click closes the dialog.
        Dim defaultButton As String = Nothing
        UI.WhenOpen(Function(f) UI.FindControl(Of Button)(f, Function(b) b.Text = "Retry") IsNot Nothing,
                    Sub(f)
                        ' If there is no accept button, or it is not a Button, the value stays
                        ' Nothing and the check at the end fails.
                        defaultButton = TryCast(f.AcceptButton, Button)?.Text
                        UI.FindControl(Of Button)(f, Function(b) b.Text = "Retry").PerformClick()
                    End Sub)
        Assert.Equal(MsgBoxResult.Retry, ccMSGBox.MSGBox("Frage", MsgBoxStyle.AbortRetryIgnore, "Titel"))
        ' The accept button must be the one labelled Close, not the Retry button that was clicked.
        Assert.Equal("Close", defaultButton)
    End Sub

    <Fact>
    Public Sub MessageBoxWithoutPromptShowsNothing()
        ' No wait is set up to close a dialog, so this call must return Ignore at once without
        ' showing one.
        Assert.Equal(MsgBoxResult.Ignore, ccMSGBox.MSGBox(Nothing))
    End Sub

    ''' <summary>Token, folder and numbering as the output dialog's file-name generator builds them.</summary>
    <Theory>
    <InlineData("Bild", "count", "Bild_13.png")>
    <InlineData("Bild", "none", "Bild.png")>
    <InlineData("", "none", "?.png")>
    <InlineData("Bild/x", "none", "?.png")>
    Public Sub FileNameGeneratorNumbersAfterTheHighestFile(token As String, mode As String, expected As String)
        ' A fresh folder for each run ensures that only the files written below can affect the
        ' numbering.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "names" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' Of Bild_3.png and Bild_12.png the highest number is 12, so counting gives Bild_13.png;
        ' Bild_x.png has no number, Bild_40.jpg has another extension and Anderes_50.png another
        ' token, so none of them raise it.
        For Each n In {"Bild_3.png", "Bild_12.png", "Bild_x.png", "Bild_40.jpg", "Anderes_50.png"}
            File.WriteAllText(Path.Combine(folder, n), "")
        Next
        Using gen As New ChartFilenameGeneration(".png")
            gen.inpoptFolderUserdefined.Checked = True
            gen.inptxtFolder.Text = folder
            gen.inpoptDateNo.Checked = True
            ' With mode "none" counting is off, so the name is just the token plus the extension.
            gen.inpoptCountFiles.Checked = (mode = "count")
            gen.inptxtToken.Text = token
            ' FullName is read before the token box is checked.
            Dim name As String = gen.FullName
            ' An empty token, or one that can't be a file name, is replaced by the program's name.
            Assert.NotEqual("", gen.inptxtToken.Text)
            Assert.Equal(folder, Path.GetDirectoryName(name))
            ' The "?" in the expected name stands for whatever token the generator wrote back into
            ' the box, so the test needn't know the program's name.
            Assert.Equal(Path.Combine(folder, expected.Replace("?", gen.inptxtToken.Text)), name)
        End Using
    End Sub

    <Fact>
    Public Sub FileNameGeneratorPutsTheTimeBeforeOrAfterTheToken()
        ' No folder is set here, so the generator uses its default folder, which the UITest
        ' constructor creates.
        Using gen As New ChartFilenameGeneration(".png")
            gen.inptxtToken.Text = "Bild"
            gen.inpoptCountFiles.Checked = False
            gen.inpoptDateFront.Checked = True
            ' The time is fourteen digits, separated from the token by a space.
            Assert.Matches("^\d{14} Bild\.png$", Path.GetFileName(gen.FullName))
            ' FullName is built again from the current options, so the same generator shows both
            ' placements.
            gen.inpoptDateBack.Checked = True
            Assert.Matches("^Bild \d{14}\.png$", Path.GetFileName(gen.FullName))
        End Using
    End Sub

    <Fact>
    Public Sub StatusbarKeepsValuesOutsideTheRangeOutAndHidesABarWithoutRange()
        Using f As New ProgramForm(True)
            f.Show()
            ' The status bar is added before any progress is reported into it.
            f.WithStatusbar()
            f.Progress("Lesen", 30)
            ' The value of 130 is left out rather than clamped, so the bar keeps 30.
            f.Progress("Lesen", 130)
            Dim bar = UI.FindControl(Of ProgressBar)(f.BottomPanel, Function(p) p.Visible)
            Assert.Equal(30, bar.Value)
            ' A level that doesn't exist changes nothing.
            f.StatusManager.SetProgress("Ebene 7", 50, 0, 100, 7)
            Assert.Null(UI.FindControl(Of Control)(f.BottomPanel, Function(c) c.Text = "Ebene 7"))
            ' Visible bars are counted before the call, so the difference afterwards shows exactly
            ' one bar hidden.
            Dim shown As Integer = VisibleBars(f.BottomPanel)
            ' Minimum and maximum are both 5, so the bar has no range and is hidden.
            f.StatusManager.SetProgress("Fertig", 0, 5, 5)
            ' Pumping lets the hiding take effect before the bars are counted again.
            UI.Pump()
            Assert.Equal(shown - 1, VisibleBars(f.BottomPanel))
        End Using
    End Sub

    ''' <summary>
    ''' Counts the visible progress bars in the whole control tree below c, c included, by recursing
    ''' through every child.
    ''' </summary>
    Private Shared Function VisibleBars(c As Control) As Integer
        Dim n As Integer = If(TypeOf c Is ProgressBar AndAlso c.Visible, 1, 0)
        For Each k As Control In c.Controls
            n += VisibleBars(k)
        Next
        Return n
    End Function

    <Fact>
    Public Sub SavedWindowBoundsOffTheScreenAreNotApplied()
        ' The setting is stored under the assembly name, with the form's name as section, so the
        ' form named below finds it when shown.
        SaveSetting(My.Application.Info.AssemblyName, "OffScreenForm", "WindowSize", "20000;20000;300;400")
        ' A manual start position makes the given location the one expected as long as no saved
        ' bounds are applied.
        Using f As New ProgramForm() With {.Name = "OffScreenForm", .StartPosition = FormStartPosition.Manual, .Location = New Point(50, 60), .Size = New Size(500, 350)}
            f.Show()
            ' Both position and size keep their given values, so no part of the saved bounds is
            ' used.
            Assert.Equal(New Point(50, 60), f.Location)
            Assert.Equal(New Size(500, 350), f.Size)
        End Using
    End Sub

    ''' <summary>
    ''' Numbers -1 and 0 bring a default message and a default error text, while 7 brings empty text
    ''' for both.
    ''' </summary>
    <Theory>
    <InlineData(-1, "noch nicht formulierte Meldung", "unbekannter Fehler")>
    <InlineData(0, "OK", "Fehler: kein Fehler")>
    <InlineData(7, "", "")>
    Public Sub MessagesAndErrorsWithoutTextGetTheirDefault(number As Integer, message As String, errorText As String)
        Using f As New ProgramForm()
            Dim seen As New List(Of String)
            ' Both handlers write into one list, so the check also fixes the order: the message
            ' first, then the error.
            AddHandler f.MessageThrown, Sub(n, m) seen.Add(m)
            AddHandler f.ErrorThrown, Sub(n, m) seen.Add(m)
            f.Report(number)
            Assert.Equal({message, errorText}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub GridCommandWithoutItsGridFails()
        ' A command of a menu made without a grid, clicked in its submenu, finds no grid.
        Dim strip = New TableEditContextMenu().GetSimpleMenu(Nothing, True)
        ' The first item is a group whose first drop-down entry is a grid command.
        Dim group = CType(strip.Items(0), ToolStripMenuItem)
        ' Assert.Throws(Of Exception) requires exactly Exception, not a subtype.
        Dim ex = Assert.Throws(Of Exception)(Sub() group.DropDownItems(0).PerformClick())
        Assert.Equal("Falsches Context Menü: Dieses gilt für C1 FlexGrids", ex.Message)
    End Sub

    <Fact>
    Public Sub FilePickerOnAMissingFolderSaysSoAndStaysEmpty()
        Dim said As String = Nothing
        ' The wait is set before the picker is shown, because the message box appears during Show;
        ' its text is read from a non-public field through reflection.
        UI.WhenOpen(Function(d) d.GetType.FullName.Contains("MessageBox"),
                    Sub(d)
                        said = CStr(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d))
                        d.Close()
                    End Sub)
        Using picker As New Elribex.Foundation.Controls.COne.FileSelectSpecial("/gibt/es/nicht", "", ".txt")
            ' The row count is taken before Show, so an unchanged count shows that nothing was
            ' added for the missing folder.
            Dim rows As Integer = picker.grdFiles.Rows.Count
            picker.Show()
            Assert.Equal("Das Verzeichnis existiert nicht.", said)
            Assert.Equal(rows, picker.grdFiles.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LoggerViewerWithoutMessagesSaysSo()
        ' A new logging object holds no messages.
        Using viewer As New XMLLoggerViewer(New XMLLogging(), Nothing)
            viewer.Show()
            Dim grid = UI.FindControl(Of C1FlexGrid)(viewer, Function(g) g.Name = "grdMessage")
            ' A single row holds the notice instead of messages.
            Assert.Equal(1, grid.Rows.Count)
            Assert.Equal("keine Meldungen", grid(0, 0))
        End Using
    End Sub

    <Fact>
    Public Sub GridToolsMergeOnlyEmptyCellsAndFormatAsAsked()
        ' A 3×3 grid with values in three corners: A at (0,0), B at (0,2) and C at (2,0).
        Dim grid As New C1FlexGrid()
        grid.Rows.Count = 3 : grid.Cols.Count = 3
        grid(0, 0) = "A" : grid(0, 2) = "B" : grid(2, 0) = "C"
        ' A cell that holds a value is never merged into the run before it, also in the last row or column.
        FlexGridTools.MergeEmptyCells(grid, True, False)
        Assert.True(grid.GetMergedRange(0, 2).IsSingleCell)
        FlexGridTools.MergeEmptyCells(grid, False, True)
        Assert.True(grid.GetMergedRange(2, 0).IsSingleCell)
        ' With no decimals and both flags off, 12 comes back as plain "12".
        Assert.Equal("12", FlexGridTools.ToCellAsMeter(12, 0, False, False))
        ' With no decimals, 2.5 comes back as "2" followed by a space and the unit.
        Assert.Equal("2 mm", FlexGridTools.ToCellAsMillimeter(2.5, 0))
    End Sub

    <Fact>
    Public Sub ComboBoxListsSelectTheirPresetAlsoWithAUnit()
        Dim cmb As New C1.Win.C1InputPanel.InputComboBox()
        ' The preset 2.0 is the second entry, so index 1 is selected even with the unit added to
        ' each text.
        InputPanelTools.FillComboBoxWithListOfDouble(cmb, New List(Of Double) From {1.0, 2.0, 3.0}, 2.0, "0", " mm")
        Assert.Equal(1, cmb.SelectedIndex)
        ' Index 2 after refilling shows that the fill replaces the earlier entries; appended, 3
        ' would sit at index 5, and the preset given as a Double still matches the Integer 3.
        InputPanelTools.FillComboBoxWithListOfInteger(cmb, New List(Of Integer) From {1, 2, 3}, 3.0, "0", " mm")
        Assert.Equal(2, cmb.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ComboBoxSelectsTheOptionOfAnObjectValue()
        Dim cmb As New C1.Win.C1InputPanel.InputComboBox()
        cmb.Items.Add(New InputOptionForC1WithObject("links", CObj(New Point(1, 2))))
        cmb.Items.Add(New InputOptionForC1WithObject("rechts", CObj(New Point(3, 4))))
        ' A new boxed Point is passed, so the item is found by value equality rather than by
        ' reference.
        Assert.True(InputOptionForC1WithObject.SelectItemFromValue(cmb, CObj(New Point(3, 4))))
        Assert.Equal(1, cmb.SelectedIndex)
        ' A missing value is added with its own text.
        Assert.True(InputOptionForC1WithObject.SelectItemFromValue(cmb, CObj(New Point(5, 6)), True))
        Assert.Equal(2, cmb.SelectedIndex)
    End Sub

    <Fact>
    Public Sub OfficePropertiesOfOtherFilesAreNotWritten()
        Dim text As String = Path.Combine(Path.GetTempPath(), "notiz" & Guid.NewGuid.ToString("N") & ".txt")
        File.WriteAllText(text, "kein Office-Dokument")
        Dim props As New OfficeProperties(text)
        props.Title = "Titel"
        ' Writing properties to a plain text file returns False.
        Assert.False(props.WriteFileProperties())
        ' A missing file reads nothing and keeps the empty values.
        Dim missing As New OfficeProperties(text & ".fehlt")
        Assert.False(missing.ReadProperties())
        Assert.Equal("", missing.Company)
    End Sub

End Class
