' Keeps the picture-marker window's ribbon and panels in step with what is loaded, and runs a
' folder search whose hits can replace the browsed picture list. RefreshStatus reads
' CurrentFolder, the picture grid, CurrentPicture and CurrentMarker into a few flags, then sets
' enabled and visible states section by section, but only for panels that are visible. A search
' click starts a new PictureListOfSearch and calls DoSearch, which rebuilds grdSearch, sizes the
' progress bar from a file count and hands the folder to FindInFolder. AddHiTagToGrid appends a
' row for a given HiTag. Applying the search swaps PictureList for the collected hits and selects
' the first row, with InternalCall set around the grid rebuild.
Imports C1.Win.C1Ribbon
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.Basics
Imports System.IO
Imports Elribex.Foundation.Controls.COne.ElribexLists
Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm



    ''' <summary>
    ''' All flags are computed once at the top, so every section reads the same snapshot. Sections
    ''' for hidden panels are skipped, so their controls keep whatever state they had when they were
    ''' last updated.
    ''' </summary>
    Private Sub RefreshStatus()
        Dim inclSub As Boolean = My.Settings.AllowZenviTiaSubFolder
        Dim HasFolder As Boolean = Directory.Exists(CurrentFolder)
        Dim HasPictures As Boolean = grdPictureList.Rows.Count > 0
        Dim HasCurrentPicture As Boolean = CurrentPicture IsNot Nothing
        ' HasEXIF is false whenever no picture is selected, so later checks such as "HasEXIF
        ' AndAlso CurrentPicture.Dirty" never dereference Nothing.
        Dim HasEXIF As Boolean = CurrentPicture IsNot Nothing AndAlso CurrentPicture.EXIFValid
        ' Both marker flags test HasCurrentPicture first, and AndAlso short-circuits before
        ' CurrentPicture.Markers is touched.
        Dim HasMarker As Boolean = HasCurrentPicture AndAlso CurrentMarker IsNot Nothing
        Dim HasMarkers As Boolean = HasCurrentPicture AndAlso CurrentPicture.Markers.Count > 0

        ' With no picture, only the background image is cleared; txtXMLCurrent keeps its last text
        ' because it is refreshed only in the Else branch.
        If HasCurrentPicture = False Then
            picPicture.BackgroundImage = Nothing
        Else
            txtXMLCurrent.Value = HiTag.FormatAsXML(CurrentPicture.CompileXML)
        End If
        ribtxtSearchfolder.Text = FindFolder

        ribbutStartSavePicture.Enabled = HasEXIF AndAlso CurrentPicture.Dirty
        ribbutExportClipboard.Enabled = HasEXIF

        ' The save button is hidden when settings store edits straight into the original JPG, yet
        ' its Enabled state above is still computed.
        ribbutStartSavePicture.Visible = Not My.Settings.StoreToOriginalJPG
        ribgrpWORD.Enabled = HasPictures
        For Each rib As RibbonItem In ribgrpWORD.Items
            rib.Enabled = HasPictures
        Next

        If panPicture.Visible Then
            InputPanelTools.SetEnabledPropertyToAllMembers(inppanPicture, HasCurrentPicture)
            txtNotes.Enabled = HasCurrentPicture
            ribbutDeleteUserComment.Visible = True
            ribbutDeleteUserComment.Enabled = HasCurrentPicture
            ribbutReloadPicture.Enabled = HasEXIF AndAlso CurrentPicture.Dirty
            ribbutShowImageExtern.Enabled = HasCurrentPicture
        End If

        If panEvent.Visible Then
            ribbutEventAssignEventFromList.Enabled = HasCurrentPicture AndAlso grdEvents.Rows.Count > 0
            ribbutEventAssignToAllinList.Enabled = HasCurrentPicture AndAlso grdEvents.Rows.Count > 0
            ' Detach, rename and the rename options require a non-empty compiled event name on the
            ' current picture.
            ribbutEventDetachEvent.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            ribbutEventRenamePictureFile.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            ribbutEventRenamePictureFiles.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            ribbutEventSetFileDate.Enabled = HasCurrentPicture
            ribbutEventSetFileDates.Enabled = HasCurrentPicture

            inpoptEventRename1.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            inpoptEventRename2.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            inpoptEventRename3.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""
            inpoptEventRename4.Enabled = HasCurrentPicture AndAlso Not CurrentPicture.TagEvent.CompiledName = ""

            InputPanelTools.SetEnabledPropertyToAllMembers(inppanEvent, HasCurrentPicture)
        End If

        If panMarker.Visible Then
            ribbutApplyPositionToMarker.Enabled = HasEXIF AndAlso HasMarker
            ribbutDeleteMarker.Enabled = HasEXIF AndAlso HasMarker
            ribbutNewMarker.Enabled = HasEXIF
            For Each inpItem As C1.Win.C1InputPanel.InputComponent In inppanMarker.Items
                ' Marker inputs are enabled when the picture can hold a user comment or when
                ' subfolder storage is allowed by settings.
                inpItem.Enabled = HasCurrentPicture AndAlso (CurrentPicture.CanHaveUserComment Or My.Settings.AllowZenviTiaSubFolder)
            Next
            If HasMarkers Then
                ' The legend and numbering groups are enabled only when the picture has at least
                ' one marker; Boolean3.Undefined is passed as the third argument in both branches.
                RibbonTools.setRibbongroupMembersFeatures(ribgrpMarkerLegend, True, Boolean3.Undefined)

                RibbonTools.setRibbongroupMembersFeatures(ribgrpMarkerNumbering, True, Boolean3.Undefined)
            Else
                RibbonTools.setRibbongroupMembersFeatures(ribgrpMarkerLegend, False, Boolean3.Undefined)

                RibbonTools.setRibbongroupMembersFeatures(ribgrpMarkerNumbering, False, Boolean3.Undefined)
            End If
            InputPanelTools.SetEnabledPropertyToAllMembers(inppanMarker, HasMarker)
        End If

        If panSearch.Visible Then
            ribbutApplySearchList.Enabled = PictureListOfSearch.Count > 0
        End If

        If panLocation.Visible Then
            ribbutLocationAssignLocationFromEXIF.Enabled = HasCurrentPicture
            ribbutLocationAssignLocationFromList.Enabled = HasCurrentPicture
            ribbutLocationAssignToAllinList.Enabled = HasCurrentPicture
            ribbutLocationDetachLocation.Enabled = HasCurrentPicture
            If HasCurrentPicture Then
                ' This overrides the value set a few lines above: assigning the location from EXIF
                ' is disabled when the EXIF longitude is NaN.
                ribbutLocationAssignLocationFromEXIF.Enabled = Not Double.IsNaN(CurrentPicture.TagLocation.EXIFLongitude)
            End If
            InputPanelTools.SetEnabledPropertyToAllMembers(inppanLocation, HasCurrentPicture)
        End If

        If panEXIF.Visible Then
            ribbutEXIFApplyDateToPicture.Enabled = HasCurrentPicture AndAlso CurrentPicture.FullEXIFCapability
            ribbutEXIFApplyDateToPictureAll.Enabled = HasCurrentPicture AndAlso CurrentPicture.FullEXIFCapability

            ribbutEXIFSaveLocoationInEXIFGPS.Enabled = HasCurrentPicture AndAlso CurrentPicture.FullEXIFCapability
            ribbutEXIFSaveLocoationInEXIFGPSAll.Enabled = HasCurrentPicture AndAlso CurrentPicture.FullEXIFCapability
            ribbutEXIFCopy.Enabled = HasCurrentPicture AndAlso CurrentPicture.FullEXIFCapability
        End If

        riblblFileStatus.Visible = HasCurrentPicture
        ribbutGeneratePicturesWithMarker.Enabled = HasPictures

        If HasCurrentPicture Then
            ' Colours every cell of the selected row, columns 0 to Cols.Count - 1: coral while the
            ' picture has unsaved changes, light yellow otherwise. IsValid guards against a row
            ' index that lies outside the grid.
            Dim gr As C1.Win.C1FlexGrid.CellRange = grdPictureList.GetCellRange(grdPictureList.Row, 0, grdPictureList.Row, grdPictureList.Cols.Count - 1)
            If gr.IsValid Then
                If CurrentPicture.Dirty Then
                    gr.StyleNew.BackColor = Color.Coral
                Else
                    gr.StyleNew.BackColor = Color.LightYellow
                End If
            End If
        End If

        If HasCurrentPicture Then
            ' The warning appears only when the picture cannot carry a user comment and subfolder
            ' storage is off. Otherwise the label is emptied.
            If Not CurrentPicture.CanHaveUserComment AndAlso Not inclSub Then
                riblblFileStatus.Text = "Die Marker können nicht gespeichert werden, weil keine Unterverzeichnisse beschrieben werden dürfen!       "
                riblblFileStatus.SmallImage = My.Resources.StatusAttention
            Else
                riblblFileStatus.Text = ""
                riblblFileStatus.SmallImage = Nothing
            End If

        End If

        RefreshHistoryFolders()


        ribbutToWord.Enabled = HasPictures

    End Sub

    Private Sub ribbutResetSearch_Click(sender As Object, e As EventArgs) Handles ribbutResetSearch.Click
        ribtxtSDatum.Text = "*"

        ribtxtSDatum.Text = "*"
        ribtxtSEvent.Text = "*"
        ribtxtSFilename.Text = "*"
        ribtxtSLocation.Text = "*"
        ribtxtSMarkername.Text = "*"
        ribtxtSPicturename.Text = "*"
    End Sub

    Private Sub ribbutDoSearch_Click(sender As Object, e As EventArgs) Handles ribbutDoSearch.Click
        ' A fresh dictionary is created for each search so hits from the previous run are not
        ' mixed in; RefreshStatus keeps the apply button disabled while it is empty.
        PictureListOfSearch = New Dictionary(Of String, HiTag)
        DoSearch()
    End Sub

    Private Sub ribbutApplySearchList_Click(sender As Object, e As EventArgs) Handles ribbutApplySearchList.Click
        ' PictureList now refers to the same dictionary object as PictureListOfSearch. A later
        ' search assigns a new dictionary, so this list stays unchanged.
        PictureList = PictureListOfSearch


        ' The hits can come from many folders, so the ZenviTia folder switches to the documents folder
        ' instead of the last browsed one.
        CurrentZenviTiaFolder = ZenviTiaFolderDocuments

        ' InternalCall is raised around the rebuild so handlers such as
        ' ribchkHiTagShow_CheckedChanged skip their own refresh while it runs.
        InternalCall = True
        RefreshPictureListGrid()
        InternalCall = False


        ' Selects the first hit, and both the filename and the picture come from that row's
        ' UserData HiTag. When the grid is empty, the current picture is cleared.
        If grdPictureList.Rows.Count >= 1 Then
            grdPictureList.Row = 0
            CurrentPictureFilename = CType(grdPictureList.Rows(grdPictureList.Row).UserData, HiTag).Filename
            CurrentPicture = CType(grdPictureList.Rows(grdPictureList.Row).UserData, HiTag)
        Else
            CurrentPicture = Nothing
            CurrentPictureFilename = ""

        End If

        NewPicture()
        ' Dirty is cleared after NewPicture, so the picture just shown starts with no pending
        ' changes and the save and reload buttons stay disabled.
        CurrentPicture.Dirty = False

        RefreshControls()

        Me.Text = "ZenviTia: Bilder aus dem Suchergebnis"

        Me.C1Ribbon1.SelectedTab = tabStart

    End Sub


    ''' <summary>
    ''' Resets grdSearch to a header-only grid with five columns, one fixed header row, no fixed
    ''' columns and a stretched last column. Hits are added below row 0.
    ''' </summary>
    Private Sub PrepareSearchGrid()


        Dim AGrid As C1.Win.C1FlexGrid.C1FlexGrid = grdSearch


        AGrid.Clear()
        AGrid.Redraw = True
        AGrid.Cols.Count = 5
        AGrid.Rows.Count = 1


        AGrid.Rows.Fixed = 1
        AGrid.Cols.Fixed = 0
        AGrid.ExtendLastCol = True

        With AGrid.Rows(0)
            .Item(0) = "Dateiname"
            .Item(1) = "Bildname"
            .Item(2) = "Ortsname"
            .Item(3) = "Anlass"
            .Item(4) = "Marker"
        End With

    End Sub


    ''' <summary>
    ''' Each search starts from My.Settings.SearchFolder, copied into FindFolder, which
    ''' RefreshStatus shows in ribtxtSearchfolder. If that folder does not exist, only the emptied
    ''' grid remains and the status returns to ready.
    ''' </summary>
    Private Sub DoSearch()

        PrepareSearchGrid()

        FindFolder = My.Settings.SearchFolder

        Dim AGrid As C1.Win.C1FlexGrid.C1FlexGrid = grdSearch

        If Directory.Exists(FindFolder) Then
            ' The file count sets the bar's range to 0..c. FindInFolder is then called with the
            ' same subfolder flag, so the count and the scan cover the same tree.
            Dim c As Long = GetNumberOfFiles(FindFolder, ribchkIncludeSubDirs.Checked)

            ribbutStatusLeft.SmallImage = My.Resources.StatusStop
            ribbutStatusLeft.Text = "Durchsuche Verzeichnisse "


            With ribproStatus

                .Value = 0

                .Minimum = 0
                .Maximum = CInt(c)

                .Visible = True

            End With


            FindInFolder(FindFolder, ribchkIncludeSubDirs.Checked)

        End If

        AGrid.AutoSizeCols()

        SetStatusReady()

    End Sub

    ''' <summary>
    ''' Nothing happens for a Nothing argument. Otherwise the row keeps the HiTag in UserData so it
    ''' can be mapped back, and markers are listed only when EXIFValid.
    ''' </summary>
    Private Sub AddHiTagToGrid(HiTag As HiTag)

        Dim s As String = ""

        If Not HiTag Is Nothing Then
            Dim AGrid As C1.Win.C1FlexGrid.C1FlexGrid = grdSearch


            AGrid.Redraw = False

            Dim r As C1.Win.C1FlexGrid.Row = AGrid.Rows.Add


            r.UserData = HiTag

            r.Item(0) = HiTag.Filename

            r.Item(1) = HiTag.PictureName
            r.Item(2) = HiTag.TagLocation.LocationName
            r.Item(3) = HiTag.TagEvent.EventName

            If HiTag.EXIFValid Then
                For Each marker As HiMarker In HiTag.Markers
                    ' Each name is prefixed with ", " and Mid(s, 3) drops the first two
                    ' characters. For markers A and B, s is ", A, B" and the cell gets "A, B";
                    ' with no markers the cell gets "".
                    s &= ", " & marker.MarkerName
                Next
                r.Item(4) = Mid(s, 3)
            End If

            ' Redraw is switched off while the row is added and the columns resized. ShowCell then
            ' scrolls to the newest hit, so it stays visible during a long search.
            AGrid.AutoSizeCols()
            AGrid.Update()

            AGrid.ShowCell(r.Index, 0)

            AGrid.Redraw = True

            AGrid = Nothing
        End If
    End Sub


    Private Sub ribbutSettings_Click(sender As Object, e As EventArgs)
        ' Settings such as StoreToOriginalJPG and AllowZenviTiaSubFolder, read by RefreshStatus, may
        ' change in this dialog.
        Settingsform.StartPosition = FormStartPosition.CenterParent
        Settingsform.ShowDialog()
        ' ShowDialog blocks until the dialog closes, so RefreshControls runs only afterwards and
        ' sees the updated settings.
        RefreshControls()

    End Sub

    Private Sub ribchkHiTagShow_CheckedChanged(sender As Object, e As EventArgs)
        ' Skips the rebuild while code has set InternalCall, for example during
        ' ribbutApplySearchList_Click.
        If InternalCall Then
            Exit Sub
        End If
        RefreshPictureListGrid()
    End Sub


End Class
