' Handles the ribbon commands and panel refreshes of the picture form that work on files, events,
' export, Word output, panel layout and EXIF data. Most commands act on CurrentPicture, and the
' batch commands loop over PictureList. The shared InternalCall flag is set while code writes to
' controls, so that change handlers that test it ignore those writes; each method that sets it
' saves the old value first and restores it afterwards. Long actions show a busy icon and wait
' cursor, call DoEvents to repaint, and end in SetStatusReady. Commands that rewrite files clear
' CurrentPicture and reload the folder with NewFolder, so the list is read again from disk.
' RefreshControls fills only the panels that are visible.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SplitContainer
Imports Elribex.Foundation.Controls.COne
Imports ExifLibrary
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne.InputPanelTools

Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Renames the current picture's file using one of three event-based name patterns and keeps
    ''' the original extension. A picture with unsaved changes is refused. CurrentPicture must be
    ''' set. PictureList must hold at least one entry, because the target folder comes from its
    ''' first picture.
    ''' </summary>
    Private Sub ribbutEventRenamePictureFile_Click(sender As Object, e As EventArgs) Handles ribbutEventRenamePictureFile.Click
        Dim ThePicture As HiTag = CurrentPicture
        Dim Neuname As String = ""
        Dim Folder As String = ""
        ' The busy icon, the wait cursor and DoEvents let the status bar repaint before the file
        ' work starts.
        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        UseWaitCursor = True
        Application.DoEvents()
        Folder = PictureList.Values.First.Folder
        ribbutStatusLeft.Text = "Umbenennen von " & ThePicture.Filename
        ' This early exit still calls SetStatusReady, so the busy icon and wait cursor do not stay
        ' on.
        If ThePicture.Dirty Then
            MSGBox("Sie müssen das Bild erst speichern!", MsgBoxStyle.Information)
            SetStatusReady()
            Exit Sub
        End If
        Select Case True
            Case inpoptEventRename1.Checked
                ' The pattern is called with -1 here, while the preview labels in RefreshControls
                ' pass the picture's row number.
                Neuname = ThePicture.TagEvent.FilenameRename1(-1) & Path.GetExtension(ThePicture.Filename)
            Case inpoptEventRename2.Checked
                Neuname = ThePicture.TagEvent.FilenameRename2(-1) & Path.GetExtension(ThePicture.Filename)
            Case inpoptEventRename3.Checked
                Neuname = ThePicture.TagEvent.FilenameRename3(-1) & Path.GetExtension(ThePicture.Filename)
            Case Else
                Neuname = ThePicture.Filename
        End Select
        Neuname = Path.Combine(Folder, Neuname)
        ' An existing file with the target name blocks the rename, so no picture is overwritten.
        If File.Exists(Neuname) Then
            MSGBox("Ein Bild mit diesem Dateinamen gibt es schon im Arbeitsverzeichnis")
        Else
            Try
                FileSystem.Rename(ThePicture.Filename, Neuname)
            Catch ex As Exception
                MSGBox("Fehler beim Umbenennen: " & ex.Message)
            End Try
        End If
        ' The picture is cleared and the folder reloaded on every path through this branch,
        ' whether the rename succeeded, failed or was blocked, so the list matches what is on
        ' disk.
        CurrentPicture = Nothing
        NewFolder(Folder)
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Applies the event's special date to the current picture's file timestamps. A missing picture
    ''' is ignored by the called method.
    ''' </summary>
    Private Sub ribbutEventSetFileDate_Click(sender As Object, e As EventArgs) Handles ribbutEventSetFileDate.Click
        SetNewFileDateForPicture(CurrentPicture)
    End Sub
    ''' <summary>
    ''' Applies the special date to every picture in the list. Each picture that fails shows its own
    ''' message, and the loop goes on.
    ''' </summary>
    Private Sub ribbutEventSetFileDates_Click(sender As Object, e As EventArgs) Handles ribbutEventSetFileDates.Click
        For Each Bild In PictureList.Values
            SetNewFileDateForPicture(Bild)
        Next
    End Sub
    ''' <summary>
    ''' Moves a file's timestamps to the day in TagEvent.SpecialDate and keeps the time of day from
    ''' the file's creation time. A SpecialDate of 1900-01-01 means that no date has been set, and
    ''' the user is told so.
    ''' </summary>
    Private Sub SetNewFileDateForPicture(Picture As HiTag)
        If Picture Is Nothing Then Exit Sub
        Dim specialdate As Date
        Dim normaldate As Date
        specialdate = Picture.TagEvent.SpecialDate
        If specialdate <> New Date(1900, 1, 1) Then
            normaldate = File.GetCreationTime(Picture.Filename)
            ' Only the calendar day is compared. A creation time on the same day as the special
            ' date, but at another hour, counts as already matching.
            If normaldate.Year <> specialdate.Year OrElse normaldate.Month <> specialdate.Month OrElse normaldate.Day <> specialdate.Day Then
                ' The new stamp takes year, month and day from the special date and the time from
                ' the creation stamp. For example, a creation time of 14:22:10.500 gives the
                ' special day at 14:22:10.500.
                Dim zusammen As New Date(specialdate.Year, specialdate.Month, specialdate.Day, normaldate.Hour, normaldate.Minute, normaldate.Second, normaldate.Millisecond)
                Try
                    ' Creation, last-access and last-write times are all set to the same combined
                    ' value.
                    File.SetCreationTime(Picture.Filename, zusammen)
                    File.SetLastAccessTime(Picture.Filename, zusammen)
                    File.SetLastWriteTime(Picture.Filename, zusammen)
                Catch ex As Exception
                    MSGBox("Beim Ändern des Speicherdatums des Bildes " & Picture.Filename & " ist ein Fehler aufgetreten.", MsgBoxStyle.Exclamation)
                End Try
            Else
                ' When the day already matches, only the last-write time is set, to the current
                ' creation time.
                File.SetLastWriteTime(Picture.Filename, normaldate)
                Exit Sub
            End If
        Else
            MSGBox("Kein Datum festgelegt für das Bild " & Picture.Filename & ". Legen Sie entweder das Datum des Ereignisses fest oder wählen Sie ein Datum über die Datumsauswahl.", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Stores the date picked in the file-date picker as the picture's SpecialDate, which
    ''' SetNewFileDateForPicture later uses. When RefreshControls sets the picker itself,
    ''' InternalCall is True and nothing is written back.
    ''' </summary>
    Private Sub inpdatEventFile_ValueChanged(sender As Object, e As EventArgs) Handles inpdatEventFile.ValueChanged
        If InternalCall = True Then Exit Sub
        If CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.TagEvent.SpecialDate = inpdatEventFile.Value
    End Sub

    ''' <summary>
    ''' Replaces the picture's event with a new, empty HiTagEvent and marks the picture dirty, so a
    ''' rename is refused until it has been saved. CurrentPicture must be set.
    ''' </summary>
    Private Sub ribbutEventDetachEvent_Click(sender As Object, e As EventArgs) Handles ribbutEventDetachEvent.Click
        CurrentPicture.TagEvent = New HiTagEvent
        CurrentPicture.Dirty = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Copies the displayed picture to the clipboard without the marker highlight. The overlay is
    ''' redrawn without it, copied, and then redrawn with the highlight again.
    ''' </summary>
    Private Sub ribbutExport_Click(sender As Object, e As EventArgs) Handles _
        ribbutExportClipboard.Click
        HighlightMarker = False
        QControlsVisible = False
        NewOverlay(False)
        Clipboard.Clear()
        Clipboard.SetImage(picPicture.Image)
        HighlightMarker = True
        NewOverlay(False)
    End Sub


    ''' <summary>
    ''' Creates the Word output folder if needed, then constructs a ZenviTiaToWORD object from the
    ''' picture list, folder, scaler, flags and this form. That construction is the only step taken
    ''' with them here.
    ''' </summary>
    Private Sub ribbutToWord_Click(sender As Object, e As EventArgs) Handles ribbutToWord.Click
        If Directory.Exists(CurrentZenviTiaFolder) = False Then
            Directory.CreateDirectory(CurrentZenviTiaFolder)
        End If
        ' The folder is checked again after creating it, so the Word export starts only when the
        ' folder really exists.
        If Directory.Exists(CurrentZenviTiaFolder) = True Then
            Dim doc As New ZenviTiaToWORD(PictureList, CurrentZenviTiaFolder, PictureScaler, WORDFlags, Me)
        Else
            MSGBox("Das Verzeichnis zum Speichern der WORD Datei kann nicht erstellt werden.", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Keeps WORDFlags.DoStartWORD equal to the toggle's pressed state. Changes made by code while
    ''' InternalCall is set are skipped.
    ''' </summary>
    Private Sub ribtogStartWord_Click(sender As Object, e As EventArgs) Handles ribtogStartWord.PressedChanged
        If InternalCall = True Then Exit Sub
        WORDFlags.DoStartWORD = ribtogStartWord.Pressed
    End Sub

    ''' <summary>
    ''' One handler serves all ten Word checkboxes and copies every state on each change, so
    ''' WORDFlags always matches the whole set, not only the box that changed.
    ''' </summary>
    Private Sub ribchkWordShow_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkNow.CheckedChanged, ribchkWordShowFilename.CheckedChanged, ribchkWordShowPicturename.CheckedChanged, ribchkWordShowLocation.CheckedChanged, ribchkWordShowEvent.CheckedChanged, ribchkWordShowPicture.CheckedChanged, ribchkWordShowMarkername.CheckedChanged, ribchkWordShowMarker.CheckedChanged, ribchkWordShowDate.CheckedChanged, ribchkWordShowRemark.CheckedChanged
        If InternalCall = True Then Exit Sub
        With WORDFlags
            .EventName = ribchkWordShowEvent.Checked
            .Filename = ribchkWordShowFilename.Checked
            .LocationName = ribchkWordShowLocation.Checked
            .Piturename = ribchkWordShowPicturename.Checked
            .Markername = ribchkWordShowMarkername.Checked
            .Remark = ribchkWordShowRemark.Checked
            .Marker = ribchkWordShowMarker.Checked
            .Picture = ribchkWordShowPicture.Checked
            .DateOfNowInHeader = ribchkNow.Checked
            .Datum = ribchkWordShowDate.Checked
        End With
    End Sub

    ''' <summary>
    ''' The committed header text goes into WORDFlags and is also saved to the user settings, so it
    ''' is kept for the next session.
    ''' </summary>
    Private Sub ribtxtWordHeader_ChangeCommitted(sender As Object, e As EventArgs) Handles ribtxtWordHeader.ChangeCommitted
        WORDFlags.TitleString = ribtxtWordHeader.Text
        My.Settings.WORDHeaderTitle = WORDFlags.TitleString
        My.Settings.Save()
    End Sub

#Region "Panelauswahl"
    ''' <summary>
    ''' Reacts only to tab selection changes, and only to those made by the user. Tab changes made
    ''' by code under InternalCall are ignored.
    ''' </summary>
    Private Sub C1Ribbon1_RibbonEvent(sender As Object, e As RibbonEventArgs) Handles C1Ribbon1.RibbonEvent
        If e.EventType <> RibbonEventType.SelectedTabChanged Then
            Exit Sub
        End If

        If InternalCall = True Then Exit Sub

        RefreshPanelView()
        RefreshStatus()
    End Sub
    ''' <summary>
    ''' Chooses which panels to show for the selected ribbon tab. It does this by setting the
    ''' panels' ribbon checkboxes and then turning those box states into panel visibility.
    ''' </summary>
    Private Sub RefreshPanelView()
        Dim haupt As C1SplitterPanel
        Dim currpanel As C1SplitterPanel()
        Dim SelTab As RibbonTab
        Dim SavedInternalCall As Boolean
        ' Painting is suspended so the panels appear in their new layout in one step. InternalCall
        ' is set so that handlers which test it skip the checkbox changes made below.
        SuspendPainting()
        SavedInternalCall = InternalCall
        InternalCall = True
        ' Starting from an empty set means a tab not listed below unchecks every visible panel and
        ' turns no hidden panel on.
        currpanel = {}
        SelTab = C1Ribbon1.SelectedTab
        Select Case True
            Case SelTab Is tabStart
                ' Every listed tab shows the picture and the picture list plus one panel of its
                ' own. The start and output tabs both use the notes panel.
                currpanel = {panPicture, panPictureList, panNotes}
            Case SelTab Is ribtabSearch
                currpanel = {panPicture, panPictureList, panSearch}
            Case SelTab Is ribtabEXIFInfo
                currpanel = {panPicture, panPictureList, panEXIFInformationen}
            Case SelTab Is ribtabEvent
                currpanel = {panPicture, panPictureList, panEvent}
            Case SelTab Is ribtabVenue
                currpanel = {panPicture, panPictureList, panLocation}
            Case SelTab Is ribtabMarker
                currpanel = {panPicture, panPictureList, panMarker}
            Case SelTab Is ribtabOutput
                currpanel = {panPicture, panPictureList, panNotes}
        End Select
        ' Only boxes whose state must change are touched. Visible panels outside the tab's set are
        ' unchecked, and hidden panels inside it are checked. Panels not in PanelInConMain are
        ' left alone.
        For Each haupt In PanelInConMain
            If haupt.Visible = True Then
                If currpanel.Contains(haupt) = False Then
                    BoxOfPanel(haupt).Checked = False
                End If
            Else
                If currpanel.Contains(haupt) Then
                    BoxOfPanel(haupt).Checked = True
                End If
            End If
        Next
        HandlePanelVisibleChanged()
        ResumePainting()
        InternalCall = SavedInternalCall
    End Sub

    ''' <summary>
    ''' Sets each panel's visibility from its ribbon checkbox, then calls RefreshControls so that
    ''' newly shown panels get current data, since RefreshControls fills only visible panels.
    ''' </summary>
    Private Sub HandlePanelVisibleChanged()
        Dim SavedInternalCall As Boolean
        SavedInternalCall = InternalCall
        InternalCall = True
        panMarker.Visible = ribchkCurrentmarker.Checked
        panLocation.Visible = ribchkLocation.Checked
        panPicture.Visible = ribchkPicture.Checked
        panPictureList.Visible = ribchkPictureList.Checked
        panEXIFInformationen.Visible = ribchkExifInformation.Checked
        panSearch.Visible = ribchkSearch.Checked
        panHelpOfConMain.Visible = ribchkHelp.Checked
        panNotes.Visible = ribchkNotes.Checked
        panEvent.Visible = ribchkEvent.Checked
        RefreshControls()
        InternalCall = SavedInternalCall
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the EXIF grid from scratch as a two-column name/value table, with one row per EXIF
    ''' property of the current picture. It also fills the stored-XML box from the UserComment tag.
    ''' </summary>
    Private Sub RefreshEXIF()
        Dim PropExif As ExifProperty
        Dim grdExif As C1FlexGrid
        Dim derow As Row = Nothing
        Dim glcoord As GPSLatitudeLongitude = Nothing

        grdExif = Me.grdEXIF
        With grdExif
            .Redraw = False
            ' Both clears, together with zero rows and no fixed rows or columns, remove the
            ' previous picture's content and styles before new rows are added. Redraw is off until
            ' the end to avoid flicker.
            .Clear()
            .Clear(ClearFlags.All)
            .Rows.Count = 0
            .Cols.Count = 2
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .ExtendLastCol = True
            .AutoResize = True
            If CurrentPicture IsNot Nothing AndAlso CurrentPicture.EXIFFile IsNot Nothing Then
                ' The XML box is emptied before the loop, so a picture without a UserComment tag
                ' shows an empty box.
                txtStoredXML.Value = ""
                For Each PropExif In CurrentPicture.EXIFFile.Properties
                    derow = .Rows.Add()
                    derow(0) = PropExif.Name
                    Select Case PropExif.Tag
                        Case ExifTag.DateTime
                            derow(1) = PropExif.Value.ToString
                        Case ExifTag.UserComment
                            derow(1) = PropExif.Value.ToString
                            ' The UserComment tag is also shown formatted as XML in the stored-XML
                            ' box. A comment that is not XML, such as one from another program,
                            ' leaves the box empty.
                            Try
                                txtStoredXML.Value = HiTag.FormatAsXML(PropExif.Value.ToString)
                            Catch ex As Xml.XmlException
                            End Try
                        Case ExifTag.GPSLatitude, ExifTag.GPSLongitude
                            ' EXIF stores latitude and longitude as three unsigned rationals, for
                            ' degrees, minutes and seconds. The value is cast to that array and
                            ' wrapped so it can be shown both as formatted text and in decimal
                            ' degrees.
                            Dim wert As MathEx.UFraction32() = CType(PropExif.Value, MathEx.UFraction32())
                            glcoord = New GPSLatitudeLongitude(PropExif.Tag, wert)
                            derow(1) = glcoord.ToString & " (" & glcoord.ToFloat.ToString & "°)"
                        Case Else
                            derow(1) = PropExif.Value.ToString
                    End Select
                Next
            Else
                txtStoredXML.Value = ""
            End If
            .Cols(0).TextAlign = TextAlignEnum.RightCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            ' The name column takes half the grid's width, and ExtendLastCol gives the rest to the
            ' value column.
            .Cols(0).WidthDisplay = grdExif.Size.Width / 2
            .Redraw = True
        End With
    End Sub
    ''' <summary>
    ''' Copies the EXIF grid as plain text: a heading, the file name and a blank line, then one
    ''' tab-separated name/value line per grid row. It reads the grid rather than the file, so it
    ''' copies what RefreshEXIF last showed. CurrentPicture must be set.
    ''' </summary>
    Private Sub ribbutEXIFCopy_Click(sender As Object, e As EventArgs) Handles ribbutEXIFCopy.Click
        Dim derinhalt As String
        Dim derrow As Row
        derinhalt = "EXIF Informationen" & vbNewLine
        derinhalt = derinhalt & CurrentPicture.Filename & vbNewLine & vbNewLine
        With grdEXIF
            For Each derrow In .Rows
                derinhalt = derinhalt & derrow(0).ToString & vbTab & derrow(1).ToString & vbNewLine
            Next
        End With
        Clipboard.Clear()
        Clipboard.SetText(derinhalt)
    End Sub
    ''' <summary>
    ''' Copies the XML compiled from the current picture's data to the clipboard. CurrentPicture
    ''' must be set.
    ''' </summary>
    Private Sub ribbutXMLCopy_Click(sender As Object, e As EventArgs)
        Clipboard.Clear()
        Clipboard.SetText(CurrentPicture.CompileXML)
    End Sub

    ''' <summary>
    ''' Writes the picture's georeferenced location into the EXIF GPS fields after a yes/no
    ''' confirmation. The EXIF data is then read again, the grid rebuilt and the picture reloaded,
    ''' so the display shows what was written.
    ''' </summary>
    Private Sub ribbutLocationSaveLocoationInEXIFGPS_Click(sender As Object, e As EventArgs) Handles ribbutEXIFSaveLocoationInEXIFGPS.Click
        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        ribbutStatusLeft.Text = "Übertrage 'georeferenzierte Lage' in die GPS Felder des EXIF"
        UseWaitCursor = True
        Application.DoEvents()
        Dim prompt As String = ""
        prompt = "Dieser Befehl verändert die EXIF-Informationen des Bildes! " & vbNewLine & vbNewLine
        prompt = prompt & "Bei Bildern, die mit Kameras mit GPS-Funktion (z.B. Smartphones) aufgenommen wurden, geht dabei die Information über den Ort verloren, der während der Aufnahme von der Kamera als Aufnahmeort eingetragen wurden." & vbNewLine & vbNewLine
        ' The note about saving is added to the prompt only when the picture has unsaved changes.
        If CurrentPicture.Dirty Then prompt = prompt & "Mit diesem Vorgang wird das Bild auch gespeichert. "
        prompt = prompt & vbNewLine & vbNewLine & "Möchten Sie den Vorgang durchführen?"
        If MSGBox(prompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            CurrentPicture.ApplyLocationToEXIF()
            CurrentPicture.ReReadEXIFInfo()
            RefreshEXIF()
            NewPicture()
        End If
        ' Reached after both answers, so the busy state set above is always cleared.
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Writes the event date into the EXIF date field after confirmation, then reads the EXIF data
    ''' again and reloads the picture.
    ''' </summary>
    Private Sub ribbutEXIFApplyDateToPicture_Click(sender As Object, e As EventArgs) Handles ribbutEXIFApplyDateToPicture.Click
        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        ribbutStatusLeft.Text = "Übertrage das Datum des Ereignisses in das Datumsfeld des EXIF"
        UseWaitCursor = True
        Application.DoEvents()
        Dim prompt As String = ""
        prompt = "Dieser Befehl verändert die EXIF-Informationen des Bildes! " & vbNewLine & vbNewLine
        prompt = prompt & "Bei Bildern, die mit Kameras aufgenommen wurden, geht dabei die Information u. U. über das Aufnahmedatum verloren." & vbNewLine & vbNewLine
        If CurrentPicture.Dirty Then prompt = prompt & "Mit diesem Vorgang wird das Bild auch gespeichert. "
        prompt = prompt & vbNewLine & vbNewLine & "Möchten Sie den Vorgang durchführen?"
        If Interaction.MsgBox(prompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            CurrentPicture.ApplyDateToEXIF()
            CurrentPicture.ReReadEXIFInfo()
            NewPicture()
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Writes the location into the EXIF GPS fields of every picture in the list. The current
    ''' picture and marker are then cleared and the folder reloaded, so no display keeps data from
    ''' before the write.
    ''' </summary>
    Private Sub ribbutEXIFSaveLocoationInEXIFGPSAll_Click(sender As Object, e As EventArgs) Handles ribbutEXIFSaveLocoationInEXIFGPSAll.Click
        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        ribbutStatusLeft.Text = "Übertrage 'georeferenzierte Lage' in die GPS Felder des EXIF"
        UseWaitCursor = True
        Application.DoEvents()
        Dim prompt As String = ""
        prompt = "Dieser Befehl verändert die EXIF-Informationen aller Bilder im Arbeitsverzeichnis! " & vbNewLine & vbNewLine
        prompt = prompt & "Bei Bildern, die mit Kameras mit GPS-Funktion (z.B. Smartphones) aufgenommen wurden, geht dabei die Information über den Ort verloren, der während der Aufnahme von der Kamera als Aufnahmeort eingetragen wurden." & vbNewLine & vbNewLine
        ' The saving note refers to the current picture only, and CurrentPicture must be set here
        ' to read Dirty.
        If CurrentPicture.Dirty Then prompt = prompt & "Mit diesem Vorgang wird das aktuelle Bild auch gespeichert. "
        prompt = prompt & vbNewLine & vbNewLine & "Möchten Sie den Vorgang durchführen?"
        If MSGBox(prompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            For Each ThePicture In PictureList.Values
                ThePicture.ApplyLocationToEXIF()
            Next
            CurrentPicture = Nothing
            CurrentMarker = Nothing
            NewFolder(CurrentFolder)
            SetStatusReady()
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Writes the event date into the EXIF date field of every picture in the list. Afterwards it
    ''' clears the current picture and marker and reloads the folder, just as the location batch
    ''' command does.
    ''' </summary>
    Private Sub ribbutEXIFApplyDateToPictureAll_Click(sender As Object, e As EventArgs) Handles ribbutEXIFApplyDateToPictureAll.Click
        Dim prompt As String = ""
        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        ribbutStatusLeft.Text = "Übertrage das Datum des Ereignisses in das Datumsfeld des EXIF"
        UseWaitCursor = True
        Application.DoEvents()
        prompt = "Dieser Befehl verändert die EXIF-Informationen des Bildes! " & vbNewLine & vbNewLine
        prompt = prompt & "Bei Bildern, die mit Kameras aufgenommen wurden, geht dabei die Information u. U. über das Aufnahmedatum verloren." & vbNewLine & vbNewLine
        If CurrentPicture.Dirty Then prompt = prompt & "Mit diesem Vorgang wird das Bild auch gespeichert. "
        prompt = prompt & vbNewLine & vbNewLine & "Möchten Sie den Vorgang durchführen?"
        If MSGBox(prompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            For Each ThePicture In PictureList.Values
                ThePicture.ApplyDateToEXIF()
            Next
            CurrentPicture = Nothing
            CurrentMarker = Nothing
            NewFolder(CurrentFolder)
            SetStatusReady()
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Returns the status bar to its ready state: ready text and icon, progress and extra status
    ''' controls hidden, normal cursor. It also clears ProcessCanceled.
    ''' </summary>
    Public Sub SetStatusReady()
        ribbutStatusLeft.Text = "Bereit"
        ribtxtStatus.Visible = False
        ribproStatus.Visible = False
        riblblStatusLeft.Visible = False
        ribbutStatusLeft.SmallImage = My.Resources.StatusReady
        UseWaitCursor = False
        ' Clearing the cancel flag here means a cancel request lasts only until the next ready
        ' state.
        ProcessCanceled = False
        Dim SavedInternalCall As Boolean
        SavedInternalCall = InternalCall
        ' DoEvents runs pending events, and their handlers may change InternalCall. Restoring the
        ' saved value keeps the caller's setting.
        Application.DoEvents()
        InternalCall = SavedInternalCall
    End Sub
    ''' <summary>
    ''' Clicking the status button during work raises ProcessCanceled. SetStatusReady clears it
    ''' again.
    ''' </summary>
    Private Sub ribbutStatusLeft_Click(sender As Object, e As EventArgs) Handles ribbutStatusLeft.Click
        ProcessCanceled = True
    End Sub

    ''' <summary>
    ''' Copies the current picture's data into the controls of each visible panel, and clears them
    ''' when no picture is loaded. InternalCall is held True throughout, so these writes do not
    ''' start change handlers such as the file-date picker's, which would otherwise write values
    ''' back into the picture.
    ''' </summary>
    Private Sub RefreshControls()
        Dim SavedInternalCall As Boolean
        Dim PictureLoaded As Boolean

        SavedInternalCall = InternalCall
        InternalCall = True
        PictureLoaded = CurrentPicture IsNot Nothing

        ' Toggle states are taken from the form-wide settings on every call, whichever panels are
        ' visible.
        ribtogSaveDateHistoric.Pressed = RestoreFileDateToHistoric

        ribtogStartViewMarkerSymbol.Pressed = HiTagSymbolsShow
        ribtogMarkerSymbolVisible.Pressed = HiTagSymbolsShow
        ribtogMarkerTextVisible.Pressed = HiTagLabelsShow
        ribtogStartMarkerLabelsShow.Pressed = HiTagLabelsShow

        If panNotes.Visible = True Then
            If PictureLoaded Then
                txtNotes.Text = CurrentPicture.Notes
            Else
                txtNotes.Text = ""
            End If
            ' When EXIFValid is false, the detail fields are not written and keep their earlier
            ' text. Only the notes box is updated.
            If PictureLoaded Then
                If CurrentPicture.EXIFValid Then
                    inptxtHeightO.Text = CurrentPicture.BMP.Height.ToString & " px"
                    inptxtWidthO.Text = CurrentPicture.BMP.Width.ToString & " px"
                    ' The shown size comes from HeightOfPictureInBox and WidthOfPictureInBox, next
                    ' to the bitmap's original pixel size.
                    inptxtHeightC.Text = HeightOfPictureInBox.ToString & " px"
                    inptxtWidthC.Text = WidthOfPictureInBox.ToString & " px"
                    inptxtPicturename.Text = CurrentPicture.PictureName
                    inptxtChangeAuthor.Text = CurrentPicture.Username
                    inptxtChangeDate.Text = CurrentPicture.InfoDate
                    inptxtFileDate.Text = CurrentPicture.FileDate.ToString
                    inptxtFileLength.Text = Format(CurrentPicture.FileLength, "#,0") & " Byte"
                    ' An EXIFDate equal to the default Date value means the picture has no EXIF
                    ' date, so placeholder text is shown instead.
                    If CurrentPicture.EXIFDate = New Date(1, 1, 1, 0, 0, 0) Then
                        inptxtEXIFDate.Text = "keine Eintrag"
                    Else
                        inptxtEXIFDate.Text = CurrentPicture.EXIFDate.ToString
                    End If
                    txtNotes.Value = CurrentPicture.Notes
                End If
            Else
                inptxtHeightO.Text = "0"
                inptxtWidthO.Text = "0"
                inptxtHeightC.Text = "0"
                inptxtWidthC.Text = "0"
                inptxtPicturename.Text = ""
                inptxtChangeAuthor.Text = ""
                inptxtChangeDate.Text = ""
                inptxtFileDate.Text = ""
                inptxtFileLength.Text = 0
            End If
        End If


        If panEvent.Visible = True Then
            RefreshEventList()
            If PictureLoaded Then
                inpnumEventDay.Value = CurrentPicture.TagEvent.EventDay
                inpnumEventMonth.Value = CurrentPicture.TagEvent.EventMonth
                inpnumEventYear.Value = CurrentPicture.TagEvent.EventYear
                inptxtEventname.Text = CurrentPicture.TagEvent.EventName
                inptxtEventNameInList.Text = CurrentPicture.TagEvent.CompiledName
                ' The rename previews pass the picture's row in the list, while the rename command
                ' passes -1.
                inplblEventRename1.Text = CurrentPicture.TagEvent.FilenameRename1(CurrentPicture.RowNumerInPictureList)
                inplblEventRename2.Text = CurrentPicture.TagEvent.FilenameRename2(CurrentPicture.RowNumerInPictureList)
                inplblEventRename3.Text = CurrentPicture.TagEvent.FilenameRename3(CurrentPicture.RowNumerInPictureList)
                inplblEventRename4.Text = CurrentPicture.TagEvent.FilenameRename4(CurrentPicture.RowNumerInPictureList)
                ' A day, month and year all equal to zero mean no event date is set. The picker
                ' then shows the file's creation time instead.
                If CurrentPicture.TagEvent.EventDay = 0 AndAlso CurrentPicture.TagEvent.EventMonth = 0 AndAlso CurrentPicture.TagEvent.EventYear = 0 Then
                    inpdatEventFile.Value = File.GetCreationTime(CurrentPicture.Filename)
                Else
                    inpdatEventFile.Value = CurrentPicture.TagEvent.GetEventDate
                End If
            Else
                inpnumEventDay.Value = 0
                inpnumEventMonth.Value = 0
                inpnumEventYear.Value = 0
                inptxtEventname.Text = ""
            End If
        End If

        If panLocation.Visible = True Then
            RefreshLocationList()
            If PictureLoaded Then
                If CurrentPicture.EXIFValid Then
                    inptxtLocationName.Text = CurrentPicture.TagLocation.LocationName
                    ' NaN coordinates leave the numeric boxes empty rather than showing a number.
                    HandleNANInNumControls(inpnumLocationLatitude, CurrentPicture.TagLocation.Latitude)
                    HandleNANInNumControls(inpnumLocationLongitude, CurrentPicture.TagLocation.Longitude)
                    inptxtLocationName.Text = CurrentPicture.TagLocation.LocationName
                    inptxtLocationListname.Text = CurrentPicture.TagLocation.CompiledName
                    ' A NaN EXIF coordinate means the file has no GPS entry, so explanatory text
                    ' is shown in place of a degree value.
                    If Double.IsNaN(CurrentPicture.TagLocation.EXIFLongitude) Then
                        inptxtGPSLongitude.Text = "kein Eintrag vorhanden"
                    Else
                        inptxtGPSLongitude.Text = CurrentPicture.TagLocation.EXIFLongitude.ToString & "°"
                    End If
                    If Double.IsNaN(CurrentPicture.TagLocation.EXIFLatitude) Then
                        inptxtGPSLatitude.Text = "kein Eintrag vorhanden"
                    Else
                        inptxtGPSLatitude.Text = CurrentPicture.TagLocation.EXIFLatitude.ToString & "°"
                    End If
                End If
            Else
                inptxtLocationName.Text = ""
                inpnumLocationLatitude.Text = "0"
                inpnumLocationLongitude.Text = "0"
                inptxtLocationListname.Text = ""
            End If

        End If

        If panEXIF.Visible = True Then
            RefreshEXIF()
        End If

        If panPicture.Visible = True Then
        End If

        If panMarker.Visible = True Then
            RefreshMarkerList()
            If PictureLoaded Then
                ' Exactly one of the two marker-style toggles is pressed, depending on
                ' UseNumbering.
                If CurrentPicture.UseNumbering Then
                    ribtogMarkerNumbers.Pressed = True
                Else
                    ribtogMarkerSymbolText.Pressed = True
                End If
                ribtogMarkerShowLegend.Pressed = CurrentPicture.TagLegend.ShowLegend
                ' Legend position and font size are stored as fractions and shown as percentages.
                ' For example, a LegendLeftFraction of 0.25 shows as 25.
                ribnumMarkerLeft.Value = CurrentPicture.TagLegend.LegendLeftFraction * 100
                ribnumMarkerTop.Value = CurrentPicture.TagLegend.LegendTopFraction * 100
                ribnumMarkerRowCount.Value = CurrentPicture.TagLegend.LegendRows
                ribnumMarkerFontSize.Value = CurrentPicture.TagLegend.LegendFontSizeFraction * 100
                ribfonMarkerLegendFont.Text = CurrentPicture.TagLegend.LegendfontFamily
                ' The combo shows the picture's colour. A legend without a listed colour takes the
                ' combo's, so it is not drawn invisible.
                Dim Index As Integer = Array.IndexOf(ColorNames, CurrentPicture.TagLegend.LegendColor)
                If Index >= 0 Then ribcmbMarkerFontColor.SelectedIndex = Index Else CurrentPicture.TagLegend.LegendColor = ColorNames(DirectCast(ribcmbMarkerFontColor.SelectedItem.Tag, Integer))
            End If
        End If
        ' The status is refreshed before InternalCall is restored, so it is also updated under the
        ' flag.
        RefreshStatus()
        InternalCall = SavedInternalCall
    End Sub

    ''' <summary>
    ''' Writes a double into a numeric input box. NaN leaves the box null, and so does a value that
    ''' IsNumBoxValueValid rejects after it has been set, so such values show as empty.
    ''' </summary>
    Private Sub HandleNANInNumControls(NumControl As InputNumericBox, Value As Double)
        If Double.IsNaN(Value) Then
            NumControl.ValueIsNull = True
        Else
            NumControl.Value = Value
            If IsNumBoxValueValid(NumControl) = False Then NumControl.ValueIsNull = True
        End If
    End Sub


End Class
