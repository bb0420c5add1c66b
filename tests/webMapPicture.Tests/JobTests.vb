Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports Xunit

''' <summary>One test per job of the main window, driven through the controls' events.</summary>
Public Class JobTests

    ''' <summary>
    ''' Builds a new HiTag from the file on disk, so the asserts see what was written rather than
    ''' the form's in-memory data.
    ''' </summary>
    Private Shared Function Reread(S As Session, Name As String) As HiTag
        Return New HiTag(S.File(Name))
    End Function

    ''' <summary>
    ''' Clicks the new-marker button and returns the marker held in the form's private CurrentMarker
    ''' field.
    ''' </summary>
    Private Shared Function NewMarker(S As Session) As HiMarker
        S.Click(S.Form.ribbutNewMarker)
        Return S.GetField("CurrentMarker")
    End Function

#Region "Start, shell, help"
    ''' <summary>
    ''' The default session lists three pictures. The title names the folder, the splash screen is
    ''' gone, 68 RTF help files lie under the root, and no box was recorded.
    ''' </summary>
    <Fact> Public Sub StartShowsSplashThenLastFolderAndWritesHelpStubs()
        Using S As New Session
            Assert.Equal("ZenviTia: Bilder im Verzeichnis <" & S.Pics & ">", S.Form.Text)
            Assert.Equal(3, S.Form.grdPictureList.Rows.Count)
            Assert.NotNull(S.Form.picPicture.BackgroundImage)
            Assert.False(Application.OpenForms.OfType(Of ZenviTiaSplashScreen).Any)
            Assert.Equal(68, Directory.GetFiles(S.Root, "*.rtf", SearchOption.AllDirectories).Length)
            Assert.Empty(S.Boxes)
        End Using
    End Sub

    <Fact> Public Sub FirstStartShowsHintsUntilNotWanted()
        ' The handler ticks "don't show again" and closes the hint form.
        Dim Handler As Action(Of Form) = Sub(f)
                                             Dim Box = CType(f, FirstUseZenviTia)
                                             Box.chkDontShowAgain.Checked = True
                                             Session.Click(Box.butClose)
                                         End Sub
        Session.WithHelpTexts(Sub()
                                  Using S As New Session(FirstUse:=True, BoxHandler:=Handler)
                                      Assert.StartsWith("FirstUseZenviTia", S.Boxes.Single)
                                      ' Closing the hints with the box ticked leaves this setting
                                      ' True.
                                      Assert.True(Session.Settings.RepetitiveStartOfShoMa)
                                      ' After the hints the window takes clicks: a click on a tab's header opens the tab.
                                      CType(Session.FindControl(S.Form.C1Ribbon1, Function(c) c.Tag Is S.Form.ribtabMarker), Button).PerformClick()
                                      Session.Pump()
                                      Assert.Same(S.Form.ribtabMarker, S.Form.C1Ribbon1.SelectedTab)
                                      Assert.True(S.Form.panMarker.Visible)
                                  End Using
                              End Sub)
    End Sub

    <Fact> Public Sub InfoButtonShowsAboutBox()
        ' A click in the middle of "Schließen" lands on the control shown there, which must be the button.
        Dim Box As Form = Nothing
        Dim Handler As Action(Of Form) = Sub(f)
                                             Box = f
                                             Dim B = CType(f, ZenviTiaSplashScreen).Button1
                                             ' Asks which child control lies at the button's
                                             ' centre; anything other than a button sets Abort,
                                             ' which fails the Cancel check below.
                                             Dim Hit = TryCast(f.GetChildAtPoint(New Point(B.Left + B.Width \ 2, B.Top + B.Height \ 2)), Button)
                                             If Hit IsNot Nothing Then Hit.PerformClick() Else f.DialogResult = DialogResult.Abort
                                         End Sub
        Using S As New Session(BoxHandler:=Handler)
            S.Click(S.Form.ribbutInfo)
            Assert.StartsWith("ZenviTiaSplashScreen", S.Boxes.Single)
            ' The about box text contains "Version" followed by two spaces.
            Assert.Contains("Version  ", S.Boxes.Single)
            ' Cancel is the button's result, so the click reached the button.
            Assert.Equal(DialogResult.Cancel, Box.DialogResult)
        End Using
    End Sub

    <Fact> Public Sub HelpButtonOpensTheManual()
        Using S As New Session
            ' The program starts in its own folder, as the README's command and a Windows shortcut do.
            Directory.SetCurrentDirectory(Path.GetDirectoryName(GetType(PictureMarker).Assembly.Location))
            ' The Help button hands the manual's bare file name to the desktop opener, and the
            ' main window stays up.
            Assert.Equal("ZenviTia Doc.pdf", HandedToOpener(S, Sub() S.Click(S.Form.ribbutHelp)))
            Assert.True(S.Form.Visible)
        End Using
    End Sub

    <Fact> Public Sub F1OverAControlTogglesItsHelpPane()
        Session.WithHelpTexts(Sub()
                                  Using S As New Session
                                      ' The whole window on the (virtual) screen, so the mouse can reach the picture.
                                      S.Form.Bounds = New Rectangle(0, 0, 1200, 900)
                                      Session.Pump()
                                      ' The cursor is placed 3 px inside the picture; F1 is
                                      ' handled and opens the help pane for the control under it,
                                      ' tagged with that control's name.
                                      Cursor.Position = S.Form.picPicture.PointToScreen(New Point(3, 3))
                                      Assert.True(S.Key(Keys.F1))
                                      Assert.True(S.Form.panHelpOfConMain.Visible)
                                      Assert.Equal("picPicture", CStr(S.Form.ediHelp.Tag))
                                      Assert.Equal("Bildanzeige", S.Form.ediHelp.Text.Trim)
                                      ' Placing the cursor again and pressing F1 a second time
                                      ' closes the pane.
                                      Cursor.Position = S.Form.picPicture.PointToScreen(New Point(3, 3))
                                      S.Key(Keys.F1)
                                      Assert.False(S.Form.panHelpOfConMain.Visible)
                                  End Using
                              End Sub)
    End Sub

    <Fact> Public Sub BaseFormKeysSwitchTooltipsAndListKeys()
        Using S As New Session
            ' ToolTipsActive is a non-public instance property, read by reflection before and
            ' after Shift+F1 to show that it flips.
            Dim Active = GetType(PictureMarker).GetProperty("ToolTipsActive", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim Before As Boolean = Active.GetValue(S.Form)
            S.Key(Keys.F1 Or Keys.Shift)
            Assert.NotEqual(Before, CBool(Active.GetValue(S.Form)))
            ' F5 shows a box listing the function keys.
            S.Key(Keys.F5)
            Assert.Contains("Liste der hinterlegten Funktionstasten", S.Boxes.Single)
        End Using
    End Sub

    <Fact> Public Sub TabsAndViewBoxesShowPanels()
        Using S As New Session
            ' Opening the marker tab shows the marker and picture panels and hides the notes. The
            ' view boxes then switch panels directly, and unticking the picture box also releases
            ' its toggle.
            S.Tab(S.Form.ribtabMarker)
            Assert.True(S.Form.panMarker.Visible)
            Assert.True(S.Form.panPicture.Visible)
            Assert.False(S.Form.panNotes.Visible)
            S.Form.ribchkEvent.Checked = True
            Assert.True(S.Form.panEvent.Visible)
            S.Form.ribchkPicture.Checked = False
            Assert.False(S.Form.panPicture.Visible)
            Assert.False(S.Form.ribtogPictureVisible.Pressed)
        End Using
    End Sub

    ''' <summary>The close button ends the process: run in a second runner, it never reaches the line after the click.</summary>
    <Fact> Public Sub CloseButtonEndsTheProgram()
        ' A unique base path: the child writes Mark.before before clicking close and Mark.after
        ' after it.
        Dim Mark = Path.Combine(Path.GetTempPath(), "ztclose" & Guid.NewGuid.ToString("N"))
        ' Starts the same test runner under mono on this assembly, without shadow copying and
        ' running only CloseChild.Run, with its output redirected.
        Dim Info As New ProcessStartInfo("mono", $"""{Environment.GetCommandLineArgs()(0)}"" ""{GetType(JobTests).Assembly.Location}"" -noshadow -method webMapPicture.Tests.CloseChild.Run") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' The variable tells the child where to write and is also what lets CloseChild.Run act;
        ' without it, that test returns at once.
        Info.EnvironmentVariables("ZENVITIA_CLOSE") = Mark
        Using Child = Process.Start(Info)
            ' Reading the output to the end before waiting keeps a full pipe from stalling the
            ' child.
            Child.StandardOutput.ReadToEnd()
            ' Allows the child up to 120 s to end.
            Assert.True(Child.WaitForExit(120000))
        End Using
        ' A .before file without an .after file means the process ended during the close click.
        Assert.True(File.Exists(Mark & ".before"))
        Assert.False(File.Exists(Mark & ".after"))
    End Sub
#End Region

#Region "Folder and picture list"
    <Fact> Public Sub FolderButtonOpensChosenFolder()
        ' Answer OK accepts the folder dialog; the folder that opens is the one set in
        ' PictureMarkerFolder just before the click.
        Using S As New Session With {.Answer = DialogResult.OK}
            Dim Other = Path.Combine(S.Root, "other")
            Directory.CreateDirectory(Other)
            Session.MakePicture(Path.Combine(Other, "d.jpg"))
            Session.Settings.PictureMarkerFolder = Other
            S.Click(S.Form.ribbutFolderSelection)
            Assert.Equal("ZenviTia: Bilder im Verzeichnis <" & Other & ">", S.Form.Text)
            Assert.Equal("d.jpg", S.Pic.FileCaption)
            ' FolderHistory is split at '*' with the newest entry first, so the new folder leads.
            Assert.Equal(Other, Session.Settings.FolderHistory.Split("*"c).First)
        End Using
    End Sub

    <Fact> Public Sub RecentFolderReopens()
        Using S As New Session
            Dim Other = Path.Combine(S.Root, "other")
            Directory.CreateDirectory(Other)
            Session.MakePicture(Path.Combine(Other, "d.jpg"))
            ' The history has two entries, current folder first. Rereading fills the combo, and
            ' choosing index 1 opens the other folder once Pump has run the queued events.
            Session.Settings.FolderHistory = S.Pics & "*" & Other
            S.Click(S.Form.ribbutStartReReadFolder)
            S.Form.ribcmbFolderHistory.SelectedIndex = 1
            Session.Pump()
            Assert.Equal("d.jpg", S.Pic.FileCaption)
            Assert.Equal(1, S.Form.grdPictureList.Rows.Count)
        End Using
    End Sub

    <Fact> Public Sub RereadFindsNewPictures()
        Using S As New Session
            ' d.jpg is added while the form is open; only the reread shows 3 + 1 = 4 rows.
            Session.MakePicture(S.File("d.jpg"))
            S.Click(S.Form.ribbutStartReReadFolder)
            Assert.Equal(4, S.Form.grdPictureList.Rows.Count)
        End Using
    End Sub

    <Fact> Public Sub SelectingARowShowsThePicture()
        Using S As New Session
            S.SelectPicture("b.png")
            Assert.Equal("b.png", S.Pic.FileCaption)
            ' b.png is 80 px wide; the background and the drawn image both keep that width, and
            ' the scaler is positive.
            Assert.Equal(80, S.Form.picPicture.BackgroundImage.Width)
            Assert.Equal(80, S.Form.picPicture.Image.Width)
            Assert.True(CDbl(S.GetField("PictureScaler")) > 0)
            Assert.Equal("b.png", S.Form.riblblCurrentFilename.Text)
        End Using
    End Sub

    ''' <summary>Runs Job with a fake xdg-open first on PATH and returns what it was handed.</summary>
    Private Shared Function HandedToOpener(S As Session, Job As Action) As String
        ' Writes a shell script named xdg-open into root/bin that echoes its first argument into
        ' opened.txt. It then makes the script executable and puts bin first on PATH, so this
        ' script is found before any other opener.
        Dim Bin = Path.Combine(S.Root, "bin"), Opened = Path.Combine(S.Root, "opened.txt")
        Directory.CreateDirectory(Bin)
        File.WriteAllText(Path.Combine(Bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Opened & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(Bin, "xdg-open") & """").WaitForExit()
        Dim OldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & OldPath)
        Try
            Job()
            ' The script runs in its own process, so the file is polled up to 100 times, 100 ms
            ' apart, for about 10 s in all.
            For i = 1 To 100
                If File.Exists(Opened) AndAlso File.ReadAllText(Opened) <> "" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Return File.ReadAllText(Opened).Trim
        Finally
            ' PATH is restored even when Job throws.
            Environment.SetEnvironmentVariable("PATH", OldPath)
        End Try
    End Function

    <Fact> Public Sub ShowExternOpensWithTheDesktopOpener()
        Using S As New Session
            S.SelectPicture("a.jpg")
            ' The full path of the selected picture is handed to the opener.
            Assert.Equal(S.File("a.jpg"), HandedToOpener(S, Sub() S.Click(S.Form.ribbutShowImageExtern)))
        End Using
    End Sub

    <Fact> Public Sub ExportCopiesMarkedPictureToClipboard()
        Using S As New Session
            S.SelectPicture("a.jpg")
            NewMarker(S)
            ' Text is put on the clipboard first, so ContainsImage proves the export replaced it;
            ' afterwards HighlightMarker is set.
            Clipboard.SetText("vorher")
            S.Click(S.Form.ribbutExportClipboard)
            Assert.True(Clipboard.ContainsImage())
            Assert.True(CBool(S.GetField("HighlightMarker")))
        End Using
    End Sub
#End Region

#Region "Save, discard, delete"
    <Fact> Public Sub SaveWritesUserCommentAndSideFile()
        ' Prepare turns on the sub-folder setting before the form starts, so saving also writes
        ' the side file.
        Using S As New Session(Prepare:=Sub(p) Session.Settings.AllowZenviTiaSubFolder = True)
            S.SelectPicture("a.jpg")
            NewMarker(S)
            Assert.True(S.Form.ribbutStartSavePicture.Enabled)
            ' A save that fails leaves the picture unsaved.
            Using Lock As New FileStream(S.File("a.jpg"), FileMode.Open, FileAccess.Read, FileShare.None)
                S.Save()
            End Using
            Assert.True(S.Pic.Dirty)
            S.Save()
            Assert.False(S.Pic.Dirty)
            ' The side file lies in the HiTag folder of the sub-folder and is named after the
            ' picture.
            Dim Side = Path.Combine(S.Pics, "ZenviTia", "HiTag", "a.jpg.zenvitia")
            Assert.Contains("M 1", File.ReadAllText(Side))
            File.Delete(Side)
            ' With the side file gone, the marker is still read from the picture itself.
            Assert.Equal("M 1", Reread(S, "a.jpg").Markers.Single.MarkerName)
        End Using
    End Sub

    <Fact> Public Sub SaveDateModesKeepOrRenewFileTime()
        Using S As New Session
            ' Historic mode keeps the old write date and Today mode sets today's date; a new
            ' marker before each save gives the save a change to write.
            File.SetLastWriteTime(S.File("a.jpg"), #1/2/2001#)
            S.SelectPicture("a.jpg")
            S.Form.ribtogSaveDateHistoric.Pressed = True
            NewMarker(S)
            S.Save()
            Assert.Equal(#1/2/2001#, File.GetLastWriteTime(S.File("a.jpg")).Date)
            S.Form.ribtogSaveDateToday.Pressed = True
            NewMarker(S)
            S.Save()
            Assert.Equal(Today, File.GetLastWriteTime(S.File("a.jpg")).Date)
        End Using
    End Sub

    <Fact> Public Sub ReloadDiscardsChanges()
        Using S As New Session
            S.SelectPicture("a.jpg")
            NewMarker(S)
            Assert.True(S.Pic.Dirty)
            ' Reload drops the unsaved marker and clears Dirty.
            S.Click(S.Form.ribbutReloadPicture)
            Assert.Empty(S.Pic.Markers)
            Assert.False(S.Pic.Dirty)
        End Using
    End Sub

    <Fact> Public Sub DeleteEntryEmptiesCommentAndSideFile()
        Using S As New Session(Prepare:=Sub(p) Session.Settings.AllowZenviTiaSubFolder = True)
            S.SelectPicture("a.jpg")
            NewMarker(S)
            S.Save()
            ' Deleting the entry clears the markers in memory, removes the side file and leaves no
            ' markers in the picture file.
            S.Click(S.Form.ribbutDeleteUserComment)
            Assert.Empty(S.Pic.Markers)
            Assert.False(File.Exists(Path.Combine(S.Pics, "ZenviTia", "HiTag", "a.jpg.zenvitia")))
            Assert.Empty(Reread(S, "a.jpg").Markers)
        End Using
    End Sub

    <Fact> Public Sub TitleAndNotesAreKept()
        Using S As New Session
            S.SelectPicture("a.jpg")
            ' Commit enters a value and commits it, and the name goes straight into the picture
            ' data.
            Session.Commit(S.Form.inptxtPicturename, "Turm")
            Assert.Equal("Turm", S.Pic.PictureName)
            ' Dirty is reset first, so the check below shows that the notes' Leave event is what
            ' set it.
            S.Pic.Dirty = False
            S.Form.txtNotes.Text = "Notiz"
            Session.Fire(S.Form.txtNotes, "Leave")
            Assert.True(S.Pic.Dirty)
            S.Save()
            Dim Back = Reread(S, "a.jpg")
            Assert.Equal("Turm", Back.PictureName)
            Assert.Equal("Notiz", Back.Notes)
        End Using
    End Sub
#End Region

#Region "Markers"
    <Fact> Public Sub MarkerIsPlacedByButtonAndDoubleClick()
        Using S As New Session
            S.SelectPicture("a.jpg")
            ' The first marker is named "M 1" and centred horizontally at 0.5.
            Dim M = NewMarker(S)
            Assert.Equal("M 1", M.MarkerName)
            Assert.Equal(0.5, M.LeftFraction)
            ' MoveTo places the cursor at fractions of the picture; double-clicking there opens
            ' the marker panel and adds "M 2" at that spot, within 0.02.
            S.MoveTo(0.25, 0.75)
            Session.Fire(S.Form.picPicture, "DoubleClick")
            Assert.True(S.Form.panMarker.Visible)
            Dim M2 = S.Pic.Markers.Single(Function(x) x.MarkerName = "M 2")
            Assert.Equal(0.25, M2.LeftFraction, 0.02)
            Assert.Equal(0.75, M2.TopFraction, 0.02)
        End Using
    End Sub

    <Fact> Public Sub ClickOnMarkerSelectsItWithHandles()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Dim M = NewMarker(S)
            ' Clearing the current marker first means the click itself must select M. Q holds the
            ' handle buttons, and handle 0 becomes visible.
            S.SetField("CurrentMarker", Nothing)
            S.MoveTo(0.5, 0.5)
            S.Click(S.Form.picPicture)
            Assert.Same(M, S.GetField("CurrentMarker"))
            Assert.True(CType(S.GetField("Q"), Dictionary(Of Integer, C1.Win.C1Input.C1Button))(0).Visible)
            ' A click below the photo selects nothing.
            S.SetField("CurrentMarker", Nothing)
            ' A top fraction of 1.2 lies below the picture.
            S.MoveTo(0.5, 1.2)
            S.Click(S.Form.picPicture)
            Assert.Null(S.GetField("CurrentMarker"))
        End Using
    End Sub

    <Fact> Public Sub MarkerPropertiesAreEdited()
        Using S As New Session
            S.SelectPicture("a.jpg")
            S.Tab(S.Form.ribtabMarker)
            Dim M = NewMarker(S)
            ' The position box shows the marker's fraction as its format "p" says and takes a typed percentage.
            Dim LeftBox = CType(Session.FindControl(S.Form.inppanMarker, Function(c) c.Tag Is S.Form.inpnumLeft), NumericUpDown)
            Assert.Equal(0.5D.ToString("p"), LeftBox.Text)
            Session.Commit(S.Form.inptxtMarkerName, "Baum")
            ' Typing "30 %" sets LeftFraction to 0.3.
            LeftBox.Text = "30 %"
            ' By the asserts, shape index 2 gives Rectangle, colour index 7 gives Red, ticking
            ' fill gives FillMode "1", and text position index 4 gives "center".
            S.Member("inpoptCircle").SelectedIndex = 2
            S.Form.inpcmbColor.SelectedIndex = 7
            Session.Fire(S.Form.inpcmbColor, "ChangeCommitted")
            S.Form.inpnumDrawWidth.Value = 6
            S.Form.inpchkFillShape.Checked = True
            S.Form.inpnumFontsize.Value = 14
            S.Form.inpcmbFontFamily.SelectedIndex = 0
            Session.Fire(S.Form.inpcmbFontFamily, "ChangeCommitted")
            S.Form.inpoptTextBottom.SelectedIndex = 4
            ' The values are compared as strings, with the fraction in the invariant culture so
            ' its separator is a dot.
            Assert.Equal({"Baum", "0.3", "Rectangle", "Red", "6", "1", "14", S.Form.inpcmbFontFamily.SelectedOption.Text, "center"},
                         {M.MarkerName, M.LeftFraction.ToString(Globalization.CultureInfo.InvariantCulture), M.Shape, M.Colorname, M.DrawWidth.ToString, M.FillMode, M.FontSizePoints.ToString, M.FontFamily, M.MarkerPosition})
        End Using
    End Sub

    <Fact> Public Sub MarkerIsRenamedFromNameList()
        Using S As New Session
            S.SelectPicture("a.jpg")
            S.Tab(S.Form.ribtabMarker)
            NewMarker(S)
            Session.Commit(S.Form.inptxtMarkerName, "Baum")
            ' The second marker is now current, and double-clicking "Baum" in the name list gives
            ' it that name.
            Dim M = NewMarker(S)
            S.SelectRow(S.Form.grdMarkerList, "Baum")
            Session.Fire(S.Form.grdMarkerList, "DoubleClick")
            Assert.Equal("Baum", M.MarkerName)
        End Using
    End Sub

    <Fact> Public Sub MarkerMovesToClickedSpotAndIsDeleted()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Dim M = NewMarker(S)
            S.MoveTo(0.2, 0.3)
            ' The click on the picture records a spot, and the apply button moves the current
            ' marker there.
            S.Click(S.Form.picPicture)
            S.Click(S.Form.ribbutApplyPositionToMarker)
            Assert.Equal(0.2, M.LeftFraction, 0.02)
            Assert.Equal(0.3, M.TopFraction, 0.02)
            ' Deleting removes the marker and clears the current marker.
            S.Click(S.Form.ribbutDeleteMarker)
            Assert.Empty(S.Pic.Markers)
            Assert.Null(S.GetField("CurrentMarker"))
            ' With no marker selected, the position and name boxes change nothing.
            S.Form.inpnumLeft.Value = 0.4
            Session.Commit(S.Form.inptxtMarkerName, "Baum")
            Assert.Empty(S.Pic.Markers)
        End Using
    End Sub

    <Fact> Public Sub HandlesResizeAndMoveMarker()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Dim M = NewMarker(S)
            ' Drop drags a control onto a spot given as picture fractions. The point is converted
            ' to screen coordinates, as DragEventArgs expects; DragOver and then DragDrop are
            ' fired, and the effect the handlers set is returned.
            Dim Drop = Function(Handle As Control, X As Double, Y As Double)
                           Dim P = S.Form.picPicture.PointToScreen(S.MoveTo(X, Y))
                           Dim D As New DragEventArgs(New DataObject(Handle), 0, P.X, P.Y, DragDropEffects.Move, DragDropEffects.None)
                           Session.Fire(S.Form.picPicture, "DragOver", D)
                           Session.Fire(S.Form.picPicture, "DragDrop", D)
                           Return D.Effect
                       End Function
            ' Dropping handle 2 at (0.75,0.75) makes the marker 0.275 wide with its centre at
            ' 0.6125, so the left edge stays at 0.6125 − 0.1375 = 0.475 while the right edge moves
            ' to 0.75.
            Assert.Equal(DragDropEffects.Move, Drop(CType(S.GetField("Q"), Dictionary(Of Integer, C1.Win.C1Input.C1Button))(2), 0.75, 0.75))
            Assert.Equal(0.275, M.Width, 0.02)
            Assert.Equal(0.6125, M.LeftFraction, 0.02)
            ' Dropping the frame panel moves the marker so its left edge is at 0.1; LeftFraction,
            ' the centre, becomes 0.1 + Width/2.
            Drop(S.Form.panQRect, 0.1, 0.1)
            Assert.Equal(0.1 + M.Width / 2, M.LeftFraction, 0.02)
            Assert.True(S.Pic.Dirty)
        End Using
    End Sub

    <Fact> Public Sub NumberingAndLegendAreStored()
        Using S As New Session
            S.SelectPicture("a.jpg")
            S.Tab(S.Form.ribtabMarker)
            NewMarker(S)
            ' Both toggles are pressed, then the legend toggle is clicked so that its handler
            ' runs.
            S.Form.ribtogMarkerNumbers.Pressed = True
            S.Form.ribtogMarkerShowLegend.Pressed = True
            S.Click(S.Form.ribtogMarkerShowLegend)
            ' A legend without a colour of its own takes the one the combo shows.
            Assert.Equal("DarkBlue", S.Pic.TagLegend.LegendColor)
            ' Numbering, the legend and 3 rows are stored in the file by the save.
            S.Form.ribnumMarkerRowCount.Value = 3
            S.Save()
            Dim Back = Reread(S, "a.jpg")
            Assert.True(Back.UseNumbering)
            Assert.True(Back.TagLegend.ShowLegend)
            Assert.Equal(3, Back.TagLegend.LegendRows)
            ' Each picture keeps its own legend colour, and the combo shows it.
            S.Form.ribcmbMarkerFontColor.SelectedIndex = 7
            ' b.png gets index 4; back on a.jpg, the combo returns to index 7, Red.
            S.SelectPicture("b.png")
            S.Form.ribcmbMarkerFontColor.SelectedIndex = 4
            S.SelectPicture("a.jpg")
            Assert.Equal("Red", S.Pic.TagLegend.LegendColor)
            Assert.Equal(7, S.Form.ribcmbMarkerFontColor.SelectedIndex)
        End Using
    End Sub
#End Region

#Region "Event"
    <Fact> Public Sub EventIsAssignedPickedAndDetached()
        Using S As New Session
            ' b.png is named "Feier" first so the event list contains it; a.jpg becomes "Fest"
            ' with year 2020, compiled as "Fest (2020)".
            S.Tab(S.Form.ribtabEvent)
            S.SelectPicture("b.png")
            Session.Commit(S.Form.inptxtEventname, "Feier")
            S.SelectPicture("a.jpg")
            Session.Commit(S.Form.inptxtEventname, "Fest")
            S.Form.inpnumEventYear.Value = 2020
            Session.Fire(S.Form.inpnumEventYear, "ChangeCommitted")
            Assert.Equal("Fest (2020)", S.Pic.TagEvent.CompiledName)
            S.SelectRow(S.Form.grdEvents, "Feier")
            ' Assigning from the list replaces the event with Feier, and detaching empties the
            ' name.
            S.Click(S.Form.ribbutEventAssignEventFromList)
            Assert.Equal("Feier", S.Pic.TagEvent.EventName)
            S.Click(S.Form.ribbutEventDetachEvent)
            Assert.Equal("", S.Pic.TagEvent.EventName)
        End Using
    End Sub

    <Fact> Public Sub EventIsAppliedToAllPictures()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Session.Commit(S.Form.inptxtEventname, "Fest")
            ' Assign-to-all writes the event into every picture file, as rereading both pictures
            ' shows.
            S.Click(S.Form.ribbutEventAssignToAllinList)
            Assert.Equal("Fest", Reread(S, "b.png").TagEvent.EventName)
            Assert.Equal("Fest", Reread(S, "a.jpg").TagEvent.EventName)
        End Using
    End Sub

    <Fact> Public Sub FilesAreRenamedAfterTheEvent()
        ' This session's folder holds only a.jpg and b.png.
        Using S As New Session("a.jpg b.png")
            S.Tab(S.Form.ribtabEvent)
            S.SelectPicture("a.jpg")
            Session.Commit(S.Form.inptxtEventname, "Fest")
            S.Save()
            S.Form.inpoptEventRename2.Checked = True
            ' Rename option 2 on a single picture uses the event name, giving Fest.jpg.
            S.Click(S.Form.ribbutEventRenamePictureFile)
            Assert.True(File.Exists(S.File("Fest.jpg")))
            S.SelectPicture("Fest.jpg")
            S.Click(S.Form.ribbutEventAssignToAllinList)
            S.Form.inpoptEventRename2.Checked = True
            ' Renaming all pictures adds " Bild" and a three-digit number, 001 and 002.
            S.Click(S.Form.ribbutEventRenamePictureFiles)
            Assert.Equal({"Fest Bild001", "Fest Bild002"}, Directory.GetFiles(S.Pics).Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(f) f))
        End Using
    End Sub

    <Fact> Public Sub FileDatesFollowTheChosenDate()
        Using S As New Session
            S.Tab(S.Form.ribtabEvent)
            S.SelectPicture("a.jpg")
            ' Setting the date on one picture sets that file's write date.
            S.Form.inpdatEventFile.Value = #6/7/2015#
            S.Click(S.Form.ribbutEventSetFileDate)
            Assert.Equal(#6/7/2015#, File.GetLastWriteTime(S.File("a.jpg")).Date)
            S.Click(S.Form.ribbutEventSetFileDates)
            ' For all pictures, two boxes report "Kein Datum festgelegt".
            Assert.Equal(2, S.Boxes.Where(Function(b) b.Contains("Kein Datum festgelegt")).Count)
        End Using
    End Sub
#End Region

#Region "Location"
    <Fact> Public Sub DoubleClickOnMapGeoreferences()
        Using S As New Session
            S.Tab(S.Form.ribtabVenue)
            ' The expected coordinates come from the map's own conversion of the local point
            ' (10,20); the stored values are rounded to 6 places.
            Dim Expected = S.Form.gmapPicture.FromLocalToLatLng(10, 20)
            Session.Fire(S.Form.gmapPicture, "DoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 10, 20, 0))
            Assert.Equal(Math.Round(Expected.Lat, 6), S.Pic.TagLocation.Latitude)
            Assert.Equal(Math.Round(Expected.Lng, 6), S.Pic.TagLocation.Longitude)
            Assert.True(S.Pic.Dirty)
        End Using
    End Sub

    <Fact> Public Sub MapSourceIsChosen()
        Using S As New Session
            S.Tab(S.Form.ribtabVenue)
            ' Index 3 picks the OpenStreetMap provider, and Pump lets the change handler run.
            S.Form.ribcmbLocationMapSelect.SelectedIndex = 3
            Session.Pump()
            Assert.Same(GMap.NET.MapProviders.OpenStreetMapProvider.Instance, S.Form.gmapPicture.MapProvider)
        End Using
    End Sub

    <Fact> Public Sub LocationNameAndCoordinatesAreTyped()
        Using S As New Session
            S.Tab(S.Form.ribtabVenue)
            Session.Commit(S.Form.inptxtLocationName, "Markt")
            ' The coordinate boxes write straight into the location, with no commit needed.
            S.Form.inpnumLocationLongitude.Value = 6.25D
            S.Form.inpnumLocationLatitude.Value = 50.5D
            Assert.Equal("Markt", S.Pic.TagLocation.LocationName)
            Assert.Equal(50.5, S.Pic.TagLocation.Latitude)
            Assert.Equal(6.25, S.Pic.TagLocation.Longitude)
        End Using
    End Sub

    <Fact> Public Sub LocationIsPickedFromListAndDetached()
        Using S As New Session
            S.Tab(S.Form.ribtabVenue)
            S.SelectPicture("b.png")
            Session.Commit(S.Form.inptxtLocationName, "Markt")
            S.SelectPicture("a.jpg")
            S.SelectRow(S.Form.grdLocation, "Markt")
            S.Click(S.Form.ribbutLocationAssignLocationFromList)
            Assert.Equal("Markt", S.Pic.TagLocation.LocationName)
            S.Click(S.Form.ribbutLocationDetachLocation)
            Assert.Equal("", S.Pic.TagLocation.LocationName)
        End Using
    End Sub

    <Fact> Public Sub LocationIsTakenFromExifGps()
        ' Prepare writes GPS coordinates into a.jpg's EXIF before the form starts; reading from
        ' EXIF returns them to within 0.001 and enables saving.
        Dim Prepare As Action(Of String) = Sub(Pics)
                                                Dim H As New HiTag(Path.Combine(Pics, "a.jpg"))
                                                H.TagLocation.Latitude = 50.125 : H.TagLocation.Longitude = 6.5
                                                H.ApplyLocationToEXIF()
                                            End Sub
        Using S As New Session(Prepare:=Prepare)
            S.Tab(S.Form.ribtabVenue)
            S.SelectPicture("a.jpg")
            S.Click(S.Form.ribbutLocationAssignLocationFromEXIF)
            Assert.Equal(50.125, S.Pic.TagLocation.Latitude, 0.001)
            Assert.Equal(6.5, S.Pic.TagLocation.Longitude, 0.001)
            Assert.True(S.Form.ribbutStartSavePicture.Enabled)
        End Using
    End Sub

    <Fact> Public Sub LocationIsAppliedToAllPictures()
        Using S As New Session
            S.SelectPicture("a.jpg")
            Session.Commit(S.Form.inptxtLocationName, "Markt")
            S.Click(S.Form.ribbutLocationAssignToAllinList)
            Assert.Equal("Markt", Reread(S, "b.png").TagLocation.LocationName)
        End Using
    End Sub
#End Region

#Region "EXIF"
    <Fact> Public Sub ExifTabShowsPropertiesAndHiTag()
        Dim Prepare As Action(Of String) = Sub(Pics)
                                                ' b.png gets a UserComment that this program did not
                                                ' write.
                                                Dim H As New HiTag(Path.Combine(Pics, "b.png"))
                                                H.EXIFFile.Properties.Add(ExifLibrary.ExifTag.UserComment, "Hallo")
                                                H.ApplyDateToEXIF()
                                            End Sub
        Using S As New Session(Prepare:=Prepare)
            S.SelectPicture("a.jpg")
            NewMarker(S)
            S.Save()
            S.Tab(S.Form.ribtabEXIFInfo)
            ' Column 0 of the EXIF grid holds tag names, and UserComment must be one of them.
            Assert.Contains(Enumerable.Range(0, S.Form.grdEXIF.Rows.Count), Function(r) CStr(S.Form.grdEXIF(r, 0)) = "UserComment")
            ' Both the stored and the current XML boxes contain the saved marker.
            Assert.Contains("M 1", S.Form.txtStoredXML.Text)
            Assert.Contains("M 1", S.Form.txtXMLCurrent.Text)
            ' The copy button puts text starting with "EXIF Informationen" on the clipboard.
            S.Click(S.Form.ribbutEXIFCopy)
            Assert.StartsWith("EXIF Informationen", Clipboard.GetText())
            ' A comment from another program is no XML and leaves the XML box empty.
            S.SelectPicture("b.png")
            Assert.Equal("", S.Form.txtStoredXML.Text)
        End Using
    End Sub

    <Fact> Public Sub LocationIsWrittenToExifGps()
        ' The session holds two JPEG pictures, a.jpg and d.jpg.
        Using S As New Session("a.jpg d.jpg")
            S.SelectPicture("a.jpg")
            ' Southern and western coordinates come back with their sign, also west of 1 degree.
            S.Form.inpnumLocationLongitude.Value = -0.12D
            S.Form.inpnumLocationLatitude.Value = -33.9D
            S.Click(S.Form.ribbutEXIFSaveLocoationInEXIFGPS)
            Assert.Equal(-33.9, Reread(S, "a.jpg").TagLocation.EXIFLatitude, 0.001)
            Assert.Equal(-0.12, Reread(S, "a.jpg").TagLocation.EXIFLongitude, 0.001)
            S.Form.inpnumLocationLongitude.Value = 6.25D
            S.Form.inpnumLocationLatitude.Value = 50.5D
            ' A second write replaces the earlier coordinates.
            S.Click(S.Form.ribbutEXIFSaveLocoationInEXIFGPS)
            Assert.Equal(50.5, Reread(S, "a.jpg").TagLocation.EXIFLatitude, 0.001)
            S.Click(S.Form.ribbutLocationAssignToAllinList)
            ' After the location is assigned to all pictures, saving to all writes it into d.jpg
            ' as well.
            S.Click(S.Form.ribbutEXIFSaveLocoationInEXIFGPSAll)
            Assert.Equal(6.25, Reread(S, "d.jpg").TagLocation.EXIFLongitude, 0.001)
        End Using
    End Sub

    <Fact> Public Sub EventDateIsWrittenToExifDateTime()
        Using S As New Session("a.jpg d.jpg")
            S.SelectPicture("a.jpg")
            S.Form.inpnumEventYear.Value = 2019
            S.Form.inpnumEventMonth.Value = 3
            S.Form.inpnumEventDay.Value = 4
            ' ChangeCommitted is fired on the day box once year, month and day are all set.
            Session.Fire(S.Form.inpnumEventDay, "ChangeCommitted")
            ' a.jpg's EXIF date becomes the event date; assigning to all and then saving to all
            ' puts it into d.jpg too.
            S.Click(S.Form.ribbutEXIFApplyDateToPicture)
            Assert.Equal(#3/4/2019#, Reread(S, "a.jpg").EXIFDate)
            S.Click(S.Form.ribbutEventAssignToAllinList)
            S.Click(S.Form.ribbutEXIFApplyDateToPictureAll)
            Assert.Equal(#3/4/2019#, Reread(S, "d.jpg").EXIFDate)
        End Using
    End Sub
#End Region

#Region "Output and search"
    <Fact> Public Sub WordExportHonoursOptions()
        ' TagB gives b.png the name "Turm", place "Markt", event "Fest" and marker "Baum"; the
        ' start toggle is off, so no opener runs.
        Using S As New Session(Prepare:=AddressOf TagB)
            S.Form.ribtogStartWord.Pressed = False
            Session.Commit(S.Form.ribtxtWordHeader, "Bericht Turm")
            S.SelectPicture("b.png")
            S.Form.txtNotes.Text = "Notiz am Turm"
            Session.Fire(S.Form.txtNotes, "Leave")
            Dim Doc = Path.Combine(S.Pics, "ZenviTia", "ZenviTia Bilderdokumentation.docx")
            ' Exports and returns the joined text of every XML entry in the .docx archive.
            Dim Text = Function()
                           S.Click(S.Form.ribbutToWord)
                           Using Z = ZipFile.OpenRead(Doc)
                               Return String.Join("", Z.Entries.Where(Function(x) x.Name.EndsWith(".xml")).Select(Function(x) New StreamReader(x.Open).ReadToEnd))
                           End Using
                       End Function
            ' With file names and remarks off, the header appears but no file name or note does.
            S.Form.ribchkWordShowFilename.Checked = False
            S.Form.ribchkWordShowRemark.Checked = False
            Dim Without As String = Text()
            Assert.Contains("Bericht Turm", Without)
            Assert.DoesNotContain("a.jpg", Without)
            Assert.DoesNotContain("Notiz am Turm", Without)
            S.Form.ribchkWordShowFilename.Checked = True
            S.Form.ribchkWordShowRemark.Checked = True
            Dim WithAll As String = Text()
            Assert.Contains("a.jpg", WithAll)
            Assert.Contains("Notiz am Turm", WithAll)
            ' With search hits as the working list the document goes to Documents\ZenviTia.
            S.Tab(S.Form.ribtabSearch)
            S.Click(S.Form.ribbutResetSearch)
            S.Form.ribtxtSPicturename.Text = "Turm"
            S.Click(S.Form.ribbutDoSearch)
            S.Click(S.Form.ribbutApplySearchList)
            ' The path comes from a private documents-folder field; deleting the file first shows
            ' that the export created it anew.
            Doc = Path.Combine(S.GetField("ZenviTiaFolderDocuments"), "ZenviTia Bilderdokumentation.docx")
            File.Delete(Doc)
            S.Form.ribtogStartWord.Pressed = True
            ' With the start toggle on, the document path goes to the opener, and the document
            ' lists b.png.
            Assert.Equal(Doc, HandedToOpener(S, Sub() Assert.Contains("b.png", Text())))
            File.Delete(Doc)
        End Using
    End Sub

    ''' <summary>The info tables (place, event, date) keep their light gray borders after a picture's white-bordered marker table.</summary>
    <Fact> Public Sub WordInfoTablesStayGrayAfterMarkerTables()
        Using S As New Session
            S.Form.ribtogStartWord.Pressed = False
            ' Two of the three pictures get markers, so marker tables come before later info
            ' tables.
            For Each Name In {"a.jpg", "b.png"}
                S.SelectPicture(Name)
                NewMarker(S)
            Next
            S.Click(S.Form.ribbutToWord)
            Using Z = ZipFile.OpenRead(Path.Combine(S.Pics, "ZenviTia", "ZenviTia Bilderdokumentation.docx"))
                Dim Body = New StreamReader(Z.GetEntry("word/document.xml").Open).ReadToEnd
                ' Three pictures with a table of three fields: 3 x 6 cells x 4 sides.
                Assert.Equal(72, Text.RegularExpressions.Regex.Matches(Body, "w:color=""D3D3D3""").Count)
            End Using
        End Using
    End Sub

    <Fact> Public Sub PicturesWithMarkersAreWritten()
        Using S As New Session
            S.SelectPicture("b.png")
            NewMarker(S)
            ' Copies of every picture, with their markers drawn, are written to the sub-folder.
            S.Click(S.Form.ribbutGeneratePicturesWithMarker)
            Dim Diff = Function(Name As String)
                           Using A As New Bitmap(S.File(Name)), B As New Bitmap(Path.Combine(S.Pics, "ZenviTia", Name))
                               ' Counts differing pixels over 80×60, with index i at (i mod 80, i
                               ' \ 80).
                               Return Enumerable.Range(0, 80 * 60).Count(Function(i) A.GetPixel(i Mod 80, i \ 80) <> B.GetPixel(i Mod 80, i \ 80))
                           End Using
                       End Function
            ' b.png has a marker and differs; c.bmp has none and is identical; a.jpg is only
            ' checked for existence.
            Assert.True(Diff("b.png") > 0)
            Assert.Equal(0, Diff("c.bmp"))
            Assert.True(File.Exists(Path.Combine(S.Pics, "ZenviTia", "a.jpg")))
        End Using
    End Sub

    ''' <summary>
    ''' Writes tags into b.png before the session's form starts.
    ''' </summary>
    Private Shared Sub TagB(Pics As String)
        Dim H As New HiTag(Path.Combine(Pics, "b.png"))
        H.PictureName = "Turm"
        H.TagLocation.LocationName = "Markt"
        H.TagEvent.EventName = "Fest"
        H.Markers.Add(New HiMarker With {.MarkerName = "Baum"})
        H.Save()
    End Sub

    <Theory>
    <InlineData("ribtxtSFilename", "b.png")>
    <InlineData("ribtxtSPicturename", "turm")>
    <InlineData("ribtxtSLocation", "Markt")>
    <InlineData("ribtxtSEvent", "Fest")>
    <InlineData("ribtxtSMarkername", "Baum")>
    Public Sub SearchFindsByEachCriterion(Box As String, Text As String)
        Using S As New Session(Prepare:=AddressOf TagB)
            S.Tab(S.Form.ribtabSearch)
            S.Click(S.Form.ribbutResetSearch)
            ' Member finds the search box by its name.
            S.Member(Box).Text = Text
            S.Click(S.Form.ribbutDoSearch)
            ' Row 0 is a header, and the single hit in row 1 ends with b.png; lowercase "turm"
            ' still matches "Turm".
            Assert.Equal(2, S.Form.grdSearch.Rows.Count)
            Assert.EndsWith("b.png", CStr(S.Form.grdSearch(1, 0)))
        End Using
    End Sub

    <Fact> Public Sub SearchHitsBecomeTheWorkingList()
        Using S As New Session(Prepare:=AddressOf TagB)
            S.Tab(S.Form.ribtabSearch)
            S.Click(S.Form.ribbutResetSearch)
            S.Form.ribtxtSPicturename.Text = "Turm"
            S.Click(S.Form.ribbutDoSearch)
            S.Click(S.Form.ribbutApplySearchList)
            ' The hits replace the folder list, and the title names the search result.
            Assert.Equal("ZenviTia: Bilder aus dem Suchergebnis", S.Form.Text)
            Assert.Equal(1, S.Form.grdPictureList.Rows.Count)
            Assert.Equal("b.png", S.Pic.FileCaption)
        End Using
    End Sub
#End Region

End Class

''' <summary>The child half of CloseButtonEndsTheProgram: runs only in the second runner it starts.</summary>
Public Class CloseChild
    ''' <summary>
    ''' Acts only when the parent test has set the variable; in a normal run it returns at once and
    ''' passes.
    ''' </summary>
    <Fact> Public Sub Run()
        Dim Mark = Environment.GetEnvironmentVariable("ZENVITIA_CLOSE")
        If String.IsNullOrEmpty(Mark) Then Return
        Dim S As New Session
        File.WriteAllText(Mark & ".before", "")
        ' If the close button ends the process, the line after it is not reached.
        Session.Click(S.Form.ribbutClose)
        File.WriteAllText(Mark & ".after", "")
    End Sub
End Class
