' Loads a folder's image files into PictureList and the picture grid. It also handles the ribbon,
' grid and map events that edit the current picture's location and event tags, then save,
' bulk-assign or rename the files. NewFolder is the hub: the folder dialog, both bulk assignments
' and the rename handler all end by calling it, which rebuilds PictureList from disk and makes the
' first grid row current. Edits go through CurrentPicture and set its Dirty flag. The InternalCall
' flag is raised while NewFolder fills the controls, so change handlers that test it do not write
' back into CurrentPicture. RefreshMap centres the GMap.NET control on the current picture's
' coordinates or on a fixed fallback view.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Supplies

Partial Public Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    ''' <summary>
    ''' Does nothing unless f is an existing directory. Otherwise it replaces PictureList with a new
    ''' dictionary, so previously loaded picture objects and any unsaved edits on them are dropped.
    ''' </summary>
    Public Sub NewFolder(f As String)
        Dim i As Integer = 0
        If IO.Directory.Exists(f) Then
            ' InternalCall stays True until after the grid is rebuilt, so change events raised by
            ' controls being filled neither set Dirty nor overwrite tags.
            InternalCall = True
            UseWaitCursor = True
            PictureList = New Dictionary(Of String, HiTag)
            Dim files() As String = IO.Directory.GetFiles(f)
            ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
            ribbutStatusLeft.Text = "Lade Bilder aus dem Verzeichnis"
            ' DoEvents lets the status text repaint before the scan. The loop calls it for every
            ' file as well, so other UI events can run mid-load.
            Application.DoEvents()
            With ribproStatus
                .Visible = True
                .Minimum = 0
                ' Maximum counts all files, not only images, because Value is incremented once per
                ' file in the loop: 10 files of which 4 are JPEGs still run the bar from 0 to 10.
                .Maximum = files.Length
                .Value = 0
                .Width = 200
                .Visible = True
            End With
            WORDFlags.TitleString = My.Settings.WORDHeaderTitle
            ribtxtWordHeader.Text = WORDFlags.TitleString
            ' Splash may be Nothing. The folder name is taken from the first file's path, so this
            ' is skipped for an empty folder.
            If Splash IsNot Nothing AndAlso files.Count > 0 Then
                Splash.lblFolder.Value = files.Count.ToString & " Dateien im Verzeichnis " & IO.Path.GetDirectoryName(files.First)
                Application.DoEvents()
            End If
            ' Clearing the rows and the preview first keeps entries from the previous folder from
            ' showing while the new files are read.
            grdPictureList.Rows.Count = 0
            picPicture.Image = Nothing
            For Each FILEitem As String In files
                i += 1
                ribproStatus.Value += 1
                With riblblStatusLeft
                    .Text = FILEitem
                    .Visible = True
                    .MaxTextWidth = 400
                End With
                If Splash IsNot Nothing Then Splash.lblProgress.Value = i.ToString & ". " & IO.Path.GetFileName(FILEitem)
                Application.DoEvents()
                ' The extension is lower-cased before matching, so PHOTO.JPG is loaded but .jpeg
                ' or .tif files are not. One HiTag is built per image and keyed by its Filename;
                ' Dictionary.Add throws if two share a key.
                Select Case IO.Path.GetExtension(FILEitem).ToLower
                    Case ".jpg", ".png", ".bmp"
                        Dim p As New HiTag(FILEitem)
                        PictureList.Add(p.Filename, p)
                End Select
            Next

            CurrentFolder = f
            ' The subfolder path is only computed here; nothing is created on disk.
            CurrentZenviTiaFolder = IO.Path.Combine(CurrentFolder, "ZenviTia")
            Text = "ZenviTia: Bilder im Verzeichnis <" & f & ">"
            ' RefreshPictureListGrid fills the grid from PictureList, and the row UserData read
            ' below is expected to hold that row's HiTag.
            RefreshPictureListGrid()
            InternalCall = False
            ' With at least one row, the first picture becomes current and its Dirty flag is
            ' reset. With none, CurrentPicture is Nothing and handlers that check for Nothing skip
            ' their work.
            If grdPictureList.Rows.Count >= 1 Then
                grdPictureList.Row = 0
                CurrentPicture = grdPictureList.Rows(grdPictureList.Row).UserData
                CurrentPictureFilename = CurrentPicture.Filename
                CurrentPicture.Dirty = False
            Else
                CurrentPicture = Nothing
                CurrentPictureFilename = ""
            End If
            QControlsVisible = False
            ' The resize timer is armed with a 2000 ms interval after loading, with the Q controls
            ' marked hidden first.
            timResize.Interval = 2000
            timResize.Enabled = True
            timResize.Start()
            RefreshHistoryFolders()
            RefreshControls()
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Starts from the last saved folder, or the desktop when none is stored. The choice is saved
    ''' to settings before NewFolder loads it, so it is remembered even if the folder has no images.
    ''' Cancelling leaves the current folder as it is.
    ''' </summary>
    Private Sub ribbutFolderSelection_Click(
        sender As Object, e As EventArgs) Handles ribbutFolderSelection.Click
        Dim folderDlg As New FolderBrowserDialog With {.Description = "Auswahl des Verzeichnisses mit Bilder"}
        folderDlg.SelectedPath = My.Settings.PictureMarkerFolder
        If folderDlg.SelectedPath = "" Then folderDlg.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        folderDlg.ShowNewFolderButton = False
        If folderDlg.ShowDialog() = DialogResult.OK Then
            My.Settings.PictureMarkerFolder = folderDlg.SelectedPath
            My.Settings.Save()
            NewFolder(folderDlg.SelectedPath)
        End If
        folderDlg = Nothing
    End Sub

    ''' <summary>
    ''' Only stores the search folder in FindFolder and the settings; nothing is loaded here.
    ''' </summary>
    Private Sub ribbutFindFolderSelection_Click(sender As Object, e As EventArgs) Handles ribbutFindFolderSelection.Click
        Dim folderDlg As New FolderBrowserDialog With {.Description = "Auswahl des Such-Verzeichnisses"}
        folderDlg.SelectedPath = My.Settings.SearchFolder
        If folderDlg.SelectedPath = "" Then folderDlg.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        folderDlg.ShowNewFolderButton = False
        If folderDlg.ShowDialog() = DialogResult.OK Then
            FindFolder = folderDlg.SelectedPath
            My.Settings.SearchFolder = folderDlg.SelectedPath
            My.Settings.Save()
        End If
        folderDlg = Nothing
    End Sub

    Private Sub ribbutSavePicture_Click(sender As Object, e As EventArgs) Handles ribbutStartSavePicture.Click
        SavePicture()
    End Sub

    Private Sub SavePicture()
        Dim YourFileDate As Date = Nothing
        ' The old timestamp must be read before Save rewrites the file. With
        ' RestoreFileDateToHistoric set, the original last-write time is put back afterwards;
        ' otherwise the file gets the current time.
        If RestoreFileDateToHistoric Then YourFileDate = IO.File.GetLastWriteTime(CurrentPicture.Filename) Else YourFileDate = Now()
        Try
            ' CurrentPicture must not be Nothing here. Dirty is cleared only when the save succeeds.
            CurrentPicture.Save(False)
            CurrentPicture.Dirty = False
            IO.File.SetLastWriteTime(CurrentPicture.Filename, YourFileDate)
        Catch ex As Exception
            Interaction.MsgBox("Beim Speichern des Bildes " & CurrentPicture.Filename & " ist ein Fehler aufgetreten.", MsgBoxStyle.Exclamation)
        End Try
        ' EXIF display and controls are refreshed whether or not the save succeeded.
        RefreshEXIF()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Discards in-memory edits by building a fresh HiTag from CurrentPictureFilename and replacing
    ''' the PictureList entry. The list and CurrentPicture then refer to the same new object.
    ''' Assigning through Item adds the key if it is absent.
    ''' </summary>
    Private Sub ribbutReloadPicture_Click(sender As Object, e As EventArgs) Handles ribbutReloadPicture.Click
        CurrentPicture = Nothing
        CurrentMarker = Nothing
        CurrentPicture = New HiTag(CurrentPictureFilename)
        PictureList.Item(CurrentPictureFilename) = CurrentPicture
        NewPicture()
        NewMarker()
        CurrentPicture.Dirty = False
        QControlsVisible = False
        SetQControlsVisibility()
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' Both toggle buttons share this handler. The historic button's Pressed state alone sets the
    ''' flag that SavePicture reads.
    ''' </summary>
    Private Sub ribtogSaveDateHistoric_Click(sender As Object, e As EventArgs) Handles ribtogSaveDateToday.PressedButtonChanged, ribtogSaveDateHistoric.PressedButtonChanged
        RestoreFileDateToHistoric = ribtogSaveDateHistoric.Pressed
    End Sub


#Region "Location-Zuweisung"
    ''' <summary>
    ''' Double-clicking merges the selected location's user settings into the picture's existing
    ''' TagLocation through AsignUserSettings. The ribbon button below instead replaces the
    ''' TagLocation with the row's object.
    ''' </summary>
    Private Sub grdLocation_DoubleClick(sender As Object, e As EventArgs) Handles grdLocation.DoubleClick
        If CurrentPicture IsNot Nothing Then
            Dim l As HiTagLocation = grdLocation.Rows.Item(grdLocation.Selection.r1).UserData
            CurrentPicture.TagLocation.AsignUserSettings(l)
            CurrentPicture.Dirty = True
            RefreshMap()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Replaces TagLocation wholesale with the selected row's object instead of merging settings.
    ''' The map is not redrawn here.
    ''' </summary>
    Private Sub ribbutLocationAssignLocationFromList_Click(
        sender As Object, e As EventArgs) Handles ribbutLocationAssignLocationFromList.Click
        Dim l As HiTagLocation = grdLocation.Rows.Item(grdLocation.Selection.r1).UserData
        CurrentPicture.TagLocation = l
        CurrentPicture.Dirty = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Clears the location's user settings through DeleteUserSettings, then redraws the map and
    ''' controls from the result.
    ''' </summary>
    Private Sub ribbutLocationDetachLocation_Click(
        sender As Object, e As EventArgs) Handles ribbutLocationDetachLocation.Click
        CurrentPicture.TagLocation.DeleteUserSettings()
        CurrentPicture.Dirty = True
        RefreshMap()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Writes the current picture's TagLocation into every loaded picture and saves each
    ''' immediately, whatever its Dirty state. NewFolder then reloads the folder from disk, which
    ''' replaces all picture objects and makes the first row current again.
    ''' </summary>
    Private Sub ribbutLocationAssignToAllinList_Click(
        sender As Object, e As EventArgs) Handles ribbutLocationAssignToAllinList.Click
        For Each p As HiTag In PictureList.Values
            ribbutStatusLeft.Text = "Zuweisen zu " & p.Filename
            ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
            UseWaitCursor = True
            Application.DoEvents()
            p.TagLocation = CurrentPicture.TagLocation
            p.Save(False)
        Next
        NewFolder(CurrentPicture.Folder)
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Collects distinct locations from pictures with valid EXIF and a non-empty CompiledName.
    ''' Contains decides distinctness by the type's equality, not by name.
    ''' </summary>
    Private Sub RefreshLocationList()
        LocationList = New List(Of HiTagLocation)
        'liste aufbauen, mit allen Bildern
        For Each p As HiTag In PictureList.Values
            If p.EXIFValid Then
                If Not LocationList.Contains(p.TagLocation) Then
                    If p.TagLocation.CompiledName <> "" Then
                        LocationList.Add(p.TagLocation)
                    End If
                End If
            End If
        Next
        ' Redraw is off while rebuilding so the grid paints once. One non-fixed column, stretched
        ' to full width, holds the name, and each row's UserData carries the HiTagLocation that
        ' the assignment handlers read back.
        With grdLocation
            .Redraw = False
            .Clear()
            .Rows.Count = 0
            .Cols.Count = 1
            'headline setzen
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .ExtendLastCol = True
            For Each f As HiTagLocation In LocationList
                Dim fl As String = f.CompiledName
                ' A second location with the same compiled name gets no row, so only the first one
                ' listed can be picked from the grid.
                If grdLocation.FindRow(fl, 0, 0, True, True, False) = -1 Then
                    With .Rows.Add()
                        .Item(0) = fl
                        .UserData = f
                    End With
                End If
            Next
            .Redraw = True
        End With
    End Sub

    Private Sub ribcmbLocationMapSelect_SelectedIndexChanged(
        sender As Object, e As EventArgs) Handles ribcmbLocationMapSelect.SelectedIndexChanged
        ' Switching the map type while a folder is loading does not redraw; otherwise RefreshMap
        ' applies the new provider.
        If Not InternalCall Then RefreshMap()
    End Sub

    Private Sub RefreshMap()
        Dim GM As GMap.NET.WindowsForms.GMapMarker = Nothing
        Dim lon As Double = Double.NaN
        Dim lat As Double = Double.NaN
        Dim startlocation As Boolean = False

        ' The control's Tag serves as a first-call marker, so zoom limits, docking and the initial
        ' zoom of 16 are set only once.
        If gmapPicture.Tag Is Nothing Then
            gmapPicture.Tag = 1
            gmapPicture.Visible = True
            gmapPicture.Dock = DockStyle.Fill
            With gmapPicture
                .MinZoom = 2
                .MaxZoom = 24
                .Zoom = 16
                .MarkersEnabled = True
                .ShowCenter = False
            End With
        End If
        ' Indexes 0 to 3 pick the provider. Any other index, including -1 when nothing is
        ' selected, keeps the previous provider.
        Select Case ribcmbLocationMapSelect.SelectedIndex
            Case 0
                gmapPicture.MapProvider = GMap.NET.MapProviders.GoogleMapProvider.Instance
            Case 1
                gmapPicture.MapProvider = GMap.NET.MapProviders.BingSatelliteMapProvider.Instance
            Case 2
                gmapPicture.MapProvider = GMap.NET.MapProviders.BingMapProvider.Instance
            Case 3
                gmapPicture.MapProvider = GMap.NET.MapProviders.OpenStreetMapProvider.Instance
        End Select
        Dim center As New GMap.NET.PointLatLng
        ' A coordinate of exactly 0 on either axis counts as missing, like NaN. A picture at
        ' latitude 0.0, longitude 12.5 therefore shows the fallback view at latitude 50.78,
        ' longitude 6.13, zoom 10, with no marker. With real coordinates, the current zoom is
        ' kept.
        If CurrentPicture Is Nothing OrElse Double.IsNaN(CurrentPicture.TagLocation.Latitude) OrElse _
            Double.IsNaN(CurrentPicture.TagLocation.Longitude) OrElse _
            CurrentPicture.TagLocation.Longitude = 0 OrElse _
            CurrentPicture.TagLocation.Latitude = 0 Then
            lon = 6.13
            lat = 50.78
            gmapPicture.Zoom = 10
            startlocation = True
        Else
            lon = CurrentPicture.TagLocation.Longitude
            lat = CurrentPicture.TagLocation.Latitude
            startlocation = False
        End If
        center = New GMap.NET.PointLatLng(lat, lon)
        gmapPicture.Position = center

        ' New overlays replace the old ones on every call, so the previous marker disappears and
        ' at most one blue marker is shown. The polygon overlay is added empty.
        Dim markersOverlay As New GMap.NET.WindowsForms.GMapOverlay("markers")
        Dim polyOverlay As New GMap.NET.WindowsForms.GMapOverlay("Polies")
        If Not center.IsEmpty AndAlso Not startlocation Then
            GM = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(center, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.blue)
            markersOverlay.Markers.Add(GM)

        End If
        gmapPicture.Overlays.Clear()
        gmapPicture.Overlays.Add(polyOverlay)
        gmapPicture.Overlays.Add(markersOverlay)
        gmapPicture.Refresh()
        gmapPicture.Update()
        'ein Workaround
        Dim CurrentZoom As Double = gmapPicture.Zoom
        ' Moving the zoom one level down and back leaves it unchanged, but makes the control go
        ' through a zoom change after the overlays were replaced.
        gmapPicture.Zoom = CurrentZoom - 1
        gmapPicture.Zoom = CurrentZoom

    End Sub

    ''' <summary>
    ''' Runs on ChangeCommitted rather than on every keystroke. Like the other editors, it expects
    ''' CurrentPicture to be set whenever InternalCall is False.
    ''' </summary>
    Private Sub inptxtLocationName_TextChanged(
        sender As Object, e As EventArgs) Handles inptxtLocationName.ChangeCommitted
        If Not InternalCall Then
            CurrentPicture.TagLocation.LocationName = inptxtLocationName.Text
            CurrentPicture.Dirty = True
            RefreshControls()
        End If
    End Sub

    Private Sub gmapPicture_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles gmapPicture.DoubleClick
        ' Both coordinates come from the same click point and are rounded to 6 decimals, so
        ' 50.7812345 becomes 50.781235. NewPicture is then called to show the change.
        If CurrentPicture IsNot Nothing AndAlso e.Button = MouseButtons.Left Then
            CurrentPicture.TagLocation.Latitude = Math.Round(gmapPicture.FromLocalToLatLng(e.X, e.Y).Lat, 6)
            CurrentPicture.TagLocation.Longitude = Math.Round(gmapPicture.FromLocalToLatLng(e.X, e.Y).Lng, 6)
            CurrentPicture.Dirty = True
            NewPicture()
        End If
    End Sub
    ''' <summary>
    ''' Copies the coordinates read from the file's EXIF back into the editable latitude and
    ''' longitude, which undoes manual map or number edits.
    ''' </summary>
    Private Sub ribbutLocationAssignLocationFromEXIF_Click(
        sender As Object, e As EventArgs) Handles ribbutLocationAssignLocationFromEXIF.Click
        With CurrentPicture.TagLocation
            .Latitude = .EXIFLatitude
            .Longitude = .EXIFLongitude
        End With
        CurrentPicture.Dirty = True
        RefreshMap()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Shared by both number boxes: whichever one changed, both values are copied, so the tag
    ''' always matches the pair shown.
    ''' </summary>
    Private Sub inpnumLocationLatitude_ValueChanged(
        sender As Object, e As EventArgs) Handles inpnumLocationLatitude.ValueChanged, inpnumLocationLongitude.ValueChanged
        If Not InternalCall Then
            CurrentPicture.TagLocation.Latitude = CDbl(inpnumLocationLatitude.Value)
            CurrentPicture.TagLocation.Longitude = CDbl(inpnumLocationLongitude.Value)
            CurrentPicture.Dirty = True
            NewPicture()
        End If
    End Sub
#End Region

#Region "Event-Zuweisung"
    ''' <summary>
    ''' Unlike the location list, events with an empty CompiledName are kept. Because the grid drops
    ''' rows whose text repeats, EventList can hold more entries than the grid shows.
    ''' </summary>
    Private Sub RefreshEventList()
        EventList = New List(Of HiTagEvent)
        'liste aufbauen, mit allen Bildern
        For Each p As HiTag In PictureList.Values
            If p.EXIFValid Then
                If Not EventList.Contains(p.TagEvent) Then EventList.Add(p.TagEvent)
            End If
        Next
        With grdEvents
            .Redraw = False
            .Clear()
            .Rows.Count = 0
            .Cols.Count = 1
            'headline setzen
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .ExtendLastCol = True
            For Each f As HiTagEvent In EventList
                Dim fl As String = f.CompiledName
                If grdEvents.FindRow(fl, 0, 0, True, True, False) = -1 Then
                    With .Rows.Add()
                        .Item(0) = fl
                        .UserData = f
                    End With
                End If
            Next
            .Redraw = True
        End With

    End Sub

    Private Sub inptxtEventname_TextChanged(sender As Object, e As EventArgs) Handles inptxtEventname.ChangeCommitted
        If Not InternalCall Then
            CurrentPicture.TagEvent.EventName = inptxtEventname.Text
            CurrentPicture.Dirty = True
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the year, month and day editors. When a month is set, the day is clamped to that
    ''' month's length and the day editor's Maximum is narrowed; month 4 with day 31 becomes day 30.
    ''' Year 0 uses the current year for the length, so February allows 28 or 29 days depending on
    ''' today. With month 0, the day limit is left unchanged.
    ''' </summary>
    Private Sub inpnumEventYear_ValueChanged(
        sender As Object, e As EventArgs) Handles inpnumEventYear.ChangeCommitted,
            inpnumEventMonth.ChangeCommitted, inpnumEventDay.ChangeCommitted
        If Not InternalCall AndAlso CurrentPicture IsNot Nothing Then
            CurrentPicture.TagEvent.EventYear = CInt(inpnumEventYear.Value)
            CurrentPicture.TagEvent.EventMonth = CInt(inpnumEventMonth.Value)
            If CurrentPicture.TagEvent.EventMonth > 0 Then
                Dim m As Integer = 0
                If inpnumEventYear.Value > 0 Then
                    m = DateTime.DaysInMonth(CurrentPicture.TagEvent.EventYear, CurrentPicture.TagEvent.EventMonth)

                Else
                    m = DateTime.DaysInMonth(Year(Now), CurrentPicture.TagEvent.EventMonth)
                End If
                If inpnumEventDay.Value > m Then inpnumEventDay.Value = m
                inpnumEventDay.Maximum = m
            End If
            CurrentPicture.TagEvent.EventDay = CInt(inpnumEventDay.Value)
            CurrentPicture.Dirty = True
            RefreshControls()
        End If
    End Sub
    Private Sub ribbutEventAssignEventFromList_Click(
        sender As Object, e As EventArgs) Handles ribbutEventAssignEventFromList.Click
        ' Does nothing on an empty grid. Otherwise it replaces TagEvent with the selected row's
        ' object.
        If grdEvents.Rows.Count > 0 Then
            Dim l As HiTagEvent = grdEvents.Rows.Item(grdEvents.Selection.r1).UserData
            CurrentPicture.TagEvent = l
            CurrentPicture.Dirty = True
            RefreshControls()
        End If
    End Sub

    Private Sub grdEvents_DoubleClick(sender As Object, e As EventArgs) Handles grdEvents.DoubleClick
        ' Reuses the button handler, so the double-click path gets the same empty-grid check.
        ribbutEventAssignEventFromList_Click(grdEvents, New EventArgs)
    End Sub

    ''' <summary>
    ''' Writes the current TagEvent into every loaded picture and saves each at once. It then
    ''' reloads the folder, which replaces all picture objects.
    ''' </summary>
    Private Sub ribbutEventAssignToAllinList_Click(
        sender As Object, e As EventArgs) Handles ribbutEventAssignToAllinList.Click
        For Each p As HiTag In PictureList.Values
            ribbutStatusLeft.Text = "Zuweisen zu " & p.Filename
            ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
            UseWaitCursor = True
            Application.DoEvents()
            p.TagEvent = CurrentPicture.TagEvent
            p.Save(False)
        Next
        NewFolder(CurrentPicture.Folder)
        SetStatusReady()
    End Sub

    Private Sub ribbutEventRenamePictureFiles_Click(
        sender As Object, e As EventArgs) Handles ribbutEventRenamePictureFiles.Click
        Dim renumber As Boolean = True
        Dim nr As Integer = 0
        Dim renamenumber As Boolean = False
        Dim renamefilename As String = ""
        Dim renamepath As String = ""

        ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        UseWaitCursor = True
        Application.DoEvents()
        ' The current picture must be saved first, because NewFolder at the end rebuilds every
        ' picture from disk and would drop its edits.
        If CurrentPicture.Dirty Then
            MSGBox("Sie müssen das Bild erst speichern!", MsgBoxStyle.Information, Nothing, "", "")
            SetStatusReady()
            Return
        End If
        ' Every target path in the option 1 to 3 branch uses the folder of the first listed
        ' picture, and that same folder is reloaded at the end.
        renamepath = PictureList.Values.First.Folder
        ' renumber is always True here, so this branch runs exactly when option 4 is checked.
        If renumber = inpoptEventRename4.Checked Then
            ' Two passes. First every file gets an "o" appended, then each is renamed to its
            ' numbered name, with nr counting from 1 in PictureList order. If a.jpg and b.jpg were
            ' to swap names, renaming directly would collide; going through a.jpgo and b.jpgo
            ' leaves both targets free.
            For Each p As HiTag In PictureList.Values
                Try
                    FileSystem.Rename(p.Filename, p.Filename & "o")
                Catch ex As Exception
                    MSGBox("Fehler beim Umbenennen: " & ex.Message, MsgBoxStyle.SystemModal, Nothing, "", "")
                End Try
            Next
            For Each p As HiTag In PictureList.Values
                ribbutStatusLeft.Text = "Umbenennen von " & p.Filename
                nr += 1
                renamefilename = p.TagEvent.FilenameRename4(nr) & IO.Path.GetExtension(p.Filename)
                renamefilename = IO.Path.Combine(p.Folder, renamefilename)
                Try
                    FileSystem.Rename(p.Filename & "o", renamefilename)
                Catch ex As Exception
                    MSGBox("Fehler beim Umbenennen: " & ex.Message, MsgBoxStyle.SystemModal, Nothing, "", "")
                End Try
            Next
        Else
            Dim ListEvent As New List(Of HiTagEvent)
            Dim ListName As New List(Of String)
            ' Distinct compiled event names are collected from EventList in order of first
            ' appearance.
            For Each ev As HiTagEvent In EventList
                If Not ListName.Contains(ev.CompiledName) Then
                    ListName.Add(ev.CompiledName)
                    ListEvent.Add(ev)
                End If
            Next
            ' This pass only checks whether more than one picture shares the event name, stopping
            ' at the second match. That decides whether the names get running numbers.
            For Each eventName As String In ListName
                nr = 0
                renamenumber = False
                For Each p As HiTag In PictureList.Values
                    If p.TagEvent.CompiledName = eventName Then
                        ribbutStatusLeft.Text = "Umbenennen von " & p.Filename
                        nr += 1
                        If nr > 1 Then
                            renamenumber = True
                            Exit For
                        End If
                    End If
                Next
                nr = 0
                For Each p As HiTag In PictureList.Values
                    If p.TagEvent.CompiledName = eventName Then
                        ribbutStatusLeft.Text = "Umbenennen von " & p.Filename
                        ' A picture that is alone with its event name passes nr = -1 to the
                        ' FilenameRename methods. Three pictures sharing a name pass 1, 2 and 3.
                        If renamenumber Then
                            nr += 1
                        Else
                            nr = -1
                        End If
                        Select Case True
                            Case inpoptEventRename1.Checked
                                renamefilename = p.TagEvent.FilenameRename1(nr) & IO.Path.GetExtension(p.Filename)
                            Case inpoptEventRename2.Checked
                                renamefilename = p.TagEvent.FilenameRename2(nr) & IO.Path.GetExtension(p.Filename)
                            Case inpoptEventRename3.Checked
                                renamefilename = p.TagEvent.FilenameRename3(nr) & IO.Path.GetExtension(p.Filename)
                            ' With none of options 1 to 3 checked, the current path is used.
                            ' Path.Combine returns a rooted second argument unchanged, so the
                            ' target equals the source and the existence check below skips it.
                            Case Else
                                renamefilename = p.Filename
                        End Select
                        renamefilename = IO.Path.Combine(renamepath, renamefilename)
                        ' If the target already exists, the picture keeps its old name without a
                        ' message. This branch has no temporary-name pass.
                        If Not IO.File.Exists(renamefilename) Then
                            Try
                                FileSystem.Rename(p.Filename, renamefilename)
                            Catch ex As Exception
                                MSGBox("Fehler beim Umbenennen: " & ex.Message, MsgBoxStyle.SystemModal, Nothing, "", "")
                            End Try
                        End If
                    End If
                Next
            Next
        End If
        ' CurrentPicture is cleared because its file may have been renamed. NewFolder then loads
        ' the renamed files and selects the first row.
        CurrentPicture = Nothing
        NewFolder(renamepath)
        SetStatusReady()
    End Sub
#End Region


End Class
