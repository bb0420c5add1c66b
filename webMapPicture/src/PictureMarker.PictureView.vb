Imports System.IO
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Controls.COne

Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm

#Region "Bildanzeige"
    ''' <summary>
    ''' Shows CurrentPicture in picPicture: the photo is the BackgroundImage, the markers are drawn
    ''' by NewOverlay into a transparent Image of the photo's size. Both are zoomed the same way,
    ''' so PictureScaler (shown size / photo size), the shown size and MouseShift (the margin
    ''' left and above the zoomed photo) map mouse and handle positions to picture fractions.
    ''' </summary>
    Private Sub NewPicture()
        Dim SavedInternalCall As Boolean = InternalCall
        InternalCall = True
        If CurrentPicture Is Nothing Then
            picPicture.Image = Nothing
            picPicture.BackgroundImage = Nothing
            CurrentMarker = Nothing
            QControlsVisible = False
            riblblCurrentFilename.Text = ""
        Else
            Dim Photo As Bitmap = CurrentPicture.BMP
            picPicture.SizeMode = PictureBoxSizeMode.Zoom
            picPicture.BackgroundImageLayout = ImageLayout.Zoom
            picPicture.BackgroundImage = Photo
            picPicture.Image = New Bitmap(Photo.Width, Photo.Height)
            PictureScaler = Math.Min(picPicture.ClientSize.Width / Photo.Width, picPicture.ClientSize.Height / Photo.Height)
            WidthOfPictureInBox = CInt(Photo.Width * PictureScaler)
            HeightOfPictureInBox = CInt(Photo.Height * PictureScaler)
            MouseShift = New Point((picPicture.ClientSize.Width - WidthOfPictureInBox) \ 2, (picPicture.ClientSize.Height - HeightOfPictureInBox) \ 2)
            ' A marker of another picture is no longer current.
            If CurrentMarker IsNot Nothing AndAlso Not CurrentPicture.Markers.Contains(CurrentMarker) Then CurrentMarker = Nothing
            If CurrentMarker Is Nothing Then QControlsVisible = False
            riblblCurrentFilename.Text = CurrentPicture.FileCaption
            ' A hidden picture pane has no size to draw into.
            If PictureScaler > 0 Then NewOverlay(False)
        End If
        panQRect.BringToFront()
        SetQControlsVisibility()
        RefreshControls()
        RefreshMap()
        InternalCall = SavedInternalCall
    End Sub

    ''' <summary>
    ''' One row per picture of PictureList: thumbnail, file name and picture title. The row keeps
    ''' its HiTag as UserData, and the HiTag keeps its 1-based row number for the rename preview.
    ''' </summary>
    Private Sub RefreshPictureListGrid()
        Dim R As Row = Nothing
        With grdPictureList
            .Redraw = False
            .Clear()
            .Rows.Count = 0
            .Cols.Count = 3
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .ExtendLastCol = True
            .Cols(0).Width = 30
            For Each p As HiTag In PictureList.Values
                R = .Rows.Add
                R(1) = p.FileCaption
                R(2) = p.PictureName
                R.UserData = p
                p.RowNumerInPictureList = R.Index + 1
                .SetCellImage(R.Index, 0, p.Thumbnail)
            Next
            .AutoSizeCols()
            .Redraw = True
        End With
    End Sub

    Private Sub grdPictureList_RowColChange(sender As Object, e As EventArgs) Handles grdPictureList.RowColChange
        If InternalCall Then Exit Sub
        If grdPictureList.Row < 0 OrElse grdPictureList.Rows.Count = 0 Then Exit Sub
        Dim Picture As HiTag = grdPictureList.Rows(grdPictureList.Row).UserData
        ' A change of column alone keeps the picture.
        If Picture Is Nothing OrElse Picture Is CurrentPicture Then Exit Sub
        CurrentPicture = Picture
        CurrentPictureFilename = Picture.Filename
        CurrentMarker = Nothing
        QControlsVisible = False
        NewPicture()
    End Sub

    Private Sub picPicture_MouseMove(sender As Object, e As MouseEventArgs) Handles picPicture.MouseMove
        ' Kept relative to the top-left corner of the shown photo.
        CurrentMousePositionOfMouseMove = New Point(e.X - MouseShift.X, e.Y - MouseShift.Y)
    End Sub

    Private Sub timResize_Tick(sender As Object, e As EventArgs) Handles timResize.Tick
        timResize.Stop()
        timResize.Enabled = False
        NewPicture()
    End Sub

    ''' <summary>
    ''' SuspendLayout/ResumeLayout stand for the window-message redraw switch: no layout pass runs
    ''' while panels are shown and hidden.
    ''' </summary>
    Private Sub SuspendPainting()
        SuspendLayout()
        conMain.SuspendLayout()
    End Sub

    Private Sub ResumePainting()
        conMain.ResumeLayout(True)
        ResumeLayout(True)
        Refresh()
    End Sub

    Private Function GetHelpText() As String
        Dim HelpText As String = "<b>ZenviTia</b><br/>"
        HelpText &= "Bilder eines Verzeichnisses mit Markern, Ort, Anlass und Notizen versehen.<br/>"
        HelpText &= "F1 über einem Element zeigt die Hilfe zu diesem Element.<br/>"
        HelpText &= "Ein Doppelklick auf das Bild setzt einen neuen Marker."
        Return HelpText
    End Function
#End Region

#Region "Marker ziehen"
    ''' <summary>
    ''' The red handles resize the current marker, the "+" panel moves it. The handle itself is
    ''' the dragged data.
    ''' </summary>
    Private Sub DraggingMouseDown(sender As Object, e As MouseEventArgs)
        If CurrentMarker Is Nothing Then Exit Sub
        Dim Handle As Control = CType(sender, Control)
        Handle.DoDragDrop(Handle, DragDropEffects.Move)
    End Sub

    Private Function GetDraggedHandle(e As DragEventArgs) As Control
        If e.Data.GetDataPresent(GetType(C1.Win.C1Input.C1Button)) Then Return e.Data.GetData(GetType(C1.Win.C1Input.C1Button))
        If e.Data.GetDataPresent(GetType(Panel)) Then Return e.Data.GetData(GetType(Panel))
        Return Nothing
    End Function

    Private Sub picPicture_DragOver(sender As Object, e As DragEventArgs) Handles picPicture.DragOver
        If CurrentMarker IsNot Nothing AndAlso GetDraggedHandle(e) IsNot Nothing Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The drop point (screen coordinates) becomes a picture fraction. The "+" panel puts the
    ''' marker's top-left corner there; handle Qn moves its edges (see MoveQsTo for the order).
    ''' </summary>
    Private Sub picPictureDragdrop(sender As Object, e As DragEventArgs)
        Dim Handle As Control = GetDraggedHandle(e)
        If CurrentPicture Is Nothing OrElse CurrentMarker Is Nothing OrElse Handle Is Nothing Then Exit Sub
        If WidthOfPictureInBox <= 0 OrElse HeightOfPictureInBox <= 0 Then Exit Sub
        Dim Target As Point = picPicture.PointToClient(New Point(e.X, e.Y))
        Dim X As Double = Math.Max(0, Math.Min(1, (Target.X - MouseShift.X) / WidthOfPictureInBox))
        Dim Y As Double = Math.Max(0, Math.Min(1, (Target.Y - MouseShift.Y) / HeightOfPictureInBox))
        With CurrentMarker
            Dim L As Double = .LeftFraction - .Width / 2
            Dim R As Double = .LeftFraction + .Width / 2
            Dim T As Double = .TopFraction - .Height / 2
            Dim B As Double = .TopFraction + .Height / 2
            If Handle Is panQRect Then
                .LeftFraction = X + .Width / 2
                .TopFraction = Y + .Height / 2
            Else
                Select Case Handle.Name
                    Case "butQ0" : L = X : B = Y
                    Case "butQ1" : B = Y
                    Case "butQ2" : R = X : B = Y
                    Case "butQ3" : R = X
                    Case "butQ4" : R = X : T = Y
                    Case "butQ5" : T = Y
                    Case "butQ6" : L = X : T = Y
                    Case "butQ7" : L = X
                End Select
                .Width = Math.Abs(R - L)
                .Height = Math.Abs(B - T)
                .LeftFraction = (L + R) / 2
                .TopFraction = (T + B) / 2
            End If
        End With
        CurrentPicture.Dirty = True
        QControlsVisible = True
        NewMarker()
        SetQControlsVisibility()
    End Sub
#End Region

#Region "Bild"
    Private Sub inptxtPicturename_ChangeCommitted(sender As Object, e As EventArgs) Handles inptxtPicturename.ChangeCommitted
        If Not InternalCall Then
            CurrentPicture.PictureName = inptxtPicturename.Text
            CurrentPicture.Dirty = True
            RefreshControls()
        End If
    End Sub

    Private Sub txtNotes_TextChanged(sender As Object, e As EventArgs) Handles txtNotes.TextChanged
        If InternalCall Then Exit Sub
        If CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.Notes = txtNotes.Text
        CurrentPicture.Dirty = True
        RefreshStatus()
    End Sub

    Private Sub txtNotes_Leave(sender As Object, e As EventArgs) Handles txtNotes.Leave
        If InternalCall Then Exit Sub
        If CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.Notes = txtNotes.Text
    End Sub

    Private Sub ribbutDeleteUserComment_Click(sender As Object, e As EventArgs) Handles ribbutDeleteUserComment.Click
        If CurrentPicture Is Nothing Then Exit Sub
        ' Empties the EXIF user comment and deletes the side file, then reads the picture again.
        CurrentPicture.Save(Delete:=True)
        ribbutReloadPicture_Click(sender, e)
    End Sub

    Private Sub ribbutShowImageExtern_Click(sender As Object, e As EventArgs) Handles ribbutShowImageExtern.Click
        If CurrentPicture Is Nothing Then Exit Sub
        ControlTools.OpenDocument(CurrentPicture.Filename)
    End Sub

    ''' <summary>
    ''' Writes every picture of the list with its markers burned in, under its own file name, into
    ''' the ZenviTia folder (of the working folder, or of the documents for search hits).
    ''' </summary>
    Private Sub ribbutGeneratePicturesWithMarker_Click(sender As Object, e As EventArgs) Handles ribbutGeneratePicturesWithMarker.Click
        If Directory.Exists(CurrentZenviTiaFolder) = False Then
            Directory.CreateDirectory(CurrentZenviTiaFolder)
        End If
        ribbutStatusLeft.SmallImage = My.Resources.StatusStop
        UseWaitCursor = True
        For Each p As HiTag In PictureList.Values
            ribbutStatusLeft.Text = "Erzeuge Bild mit Markern " & p.FileCaption
            Application.DoEvents()
            If ProcessCanceled Then Exit For
            Dim PictureFormat As ImageFormat = ImageFormat.Jpeg
            Select Case p.FileExtension
                Case ".png"
                    PictureFormat = ImageFormat.Png
                Case ".bmp"
                    PictureFormat = ImageFormat.Bmp
            End Select
            Dim Picture As Bitmap = ZenviTiaFactory.GetPictureWithMarker(p, PictureScaler)
            Picture.Save(Path.Combine(CurrentZenviTiaFolder, p.FileCaption), PictureFormat)
            Picture.Dispose()
        Next
        SetStatusReady()
    End Sub
#End Region

End Class
