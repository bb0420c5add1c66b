' Exports an image definition as XML and as PNG, ICO and optionally TIFF files at a fixed set of
' sizes, optionally packed into a zip. It also handles the editor's gradient checkbox, the
' resolution range boxes, and dragging on the preview picture to move child offsets. The checkbox
' and resolution handlers return early while InternalCall is set, so changes made while that flag
' is on are not copied into the definition. The mouse handlers share PicDragMode and PicMouse:
' MouseDown stores the anchor point and starts a drag, MouseMove applies the change since the last
' point and moves the anchor, and MouseUp ends the drag. SaveAll records each file it writes in
' SaveList, which is then used to fill the archive and to delete the loose files.
Imports System.IO.Compression
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.Bitmaps

Namespace Editors

    Partial Public Class BitmapEnhancedEditor

        Inherits ccBaseRibbonForm

        'Private

        Private Sub inpchkBApplyGradient_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkBApplyGradient.CheckedChanged

            If InternalCall Then Exit Sub

            ' The checkbox state goes straight into the definition, and RefreshControls then
            ' redraws from it.
            Definition.ApplyBackgroundGradient = inpchkBApplyGradient.Checked
            RefreshControls()

        End Sub

        Private Sub ResolutionRange_Changed(sender As Object, e As EventArgs) Handles inpnumResolutionFrom.ValueChanged, inpnumResolutionUpTo.ValueChanged

            If InternalCall Then Exit Sub

            ' If either box holds an invalid value, the range is left unchanged.
            If Not InputPanelTools.IsNumBoxValueValid(inpnumResolutionFrom) OrElse Not InputPanelTools.IsNumBoxValueValid(inpnumResolutionUpTo) Then Exit Sub

            Dim ValueFrom As Integer = Convert.ToInt32(inpnumResolutionFrom.Value)
            Dim ValueUpto As Integer = Convert.ToInt32(inpnumResolutionUpTo.Value)

            ' Normalizes the pair so From is always below UpTo. For example, From 64 and UpTo 32
            ' are swapped to 32..64, and From 48 with UpTo 48 becomes 48..49, so the stored range
            ' is never empty or reversed.
            If ValueFrom > ValueUpto Then
                Dim x As Integer = ValueFrom
                ValueFrom = ValueUpto
                ValueUpto = x
            ElseIf ValueFrom = ValueUpto Then
                ValueUpto = ValueFrom + 1
            End If

            G.VisibleFromSize = ValueFrom
            G.VisibleUpToSize = ValueUpto
            RefreshControls()

        End Sub

        Private Sub picResizable_MouseDown(sender As Object, e As MouseEventArgs) Handles picResizable.MouseDown

            ' A repeated MouseDown during a drag is ignored, so the first anchor point is kept.
            If PicDragMode Then Exit Sub
            PicMouse = e.Location
            PicDragMode = True

        End Sub

        Private Sub picResizable_MouseUp(sender As Object, e As MouseEventArgs) Handles picResizable.MouseUp

            ' Any MouseUp ends the drag, whichever button was released.
            PicDragMode = False
            RefreshControls()

        End Sub

        Private Sub picResizable_MouseMove(sender As Object, e As MouseEventArgs) Handles picResizable.MouseMove

            If Not PicDragMode Then Exit Sub

            ' The change is the previous point minus the current one, so moving the mouse 10
            ' pixels right gives -10, and subtracting it below increases the shift.
            Dim MouseDiffX As Integer = PicMouse.X - e.X
            Dim MouseDiffY As Integer = PicMouse.Y - e.Y

            Dim ControlSizeX As Integer = 0
            Dim ControlSizeY As Integer = 0

            If AutomaticSize Then
                ControlSizeX = picResizable.ClientSize.Width
                ControlSizeY = picResizable.ClientSize.Height
            Else
                ControlSizeX = DevWidth
                ControlSizeY = DevHeight
            End If

#Enable Warning BC42016 ' Konvertierung von "Integer" in "Single" möglich.

            If Not Definition.FormStretchY Then
                If ControlSizeY > ControlSizeX Then
                    ControlSizeY = ControlSizeX
                Else
                    ControlSizeX = ControlSizeY
                End If
            End If

            ' These sizes are the ones used to convert between pixels and fractional shifts: the
            ' picture box's outer size in automatic mode, otherwise the form's size.
            If AutomaticSize Then
                ControlSizeX = picResizable.Width
                ControlSizeY = picResizable.Height
            Else
                ControlSizeX = Me.Width
                ControlSizeY = Me.Height
            End If

            ' With CurrentChild 0, every child from index 1 upward moves together; otherwise only
            ' the selected child moves. The child at index 0 is never shifted by this handler.
            If CurrentChild = 0 Then
                For i As Integer = 1 To Definition.Children.Count - 1
                    With Definition.Children(i)
                        ' FormShift is a fraction of the control size, so it is turned into
                        ' pixels, the mouse change is subtracted, and the result is divided back.
                        ' For example, FormShiftX 0.25 at width 200 is 50 px; a drag of 20 px to
                        ' the right gives (50 + 20) / 200 = 0.35.
                        Dim ChildShiftX As Single = .FormShiftX * ControlSizeX
                        Dim ChildShiftY As Single = .FormShiftY * ControlSizeY
                        Dim NewFormShiftX As Single = (ChildShiftX - MouseDiffX) / ControlSizeX
                        Dim NewFormShiftY As Single = (ChildShiftY - MouseDiffY) / ControlSizeY
                        ' A new value is kept only if it lies strictly between -1 and 1, and each
                        ' axis is checked on its own, so one axis can stop at its limit while the
                        ' other keeps moving.
                        If NewFormShiftX > -1 AndAlso NewFormShiftX < 1 Then .FormShiftX = NewFormShiftX
                        If NewFormShiftY > -1 AndAlso NewFormShiftY < 1 Then .FormShiftY = NewFormShiftY
                    End With
                Next
            Else
                With Definition.Children(CurrentChild)
                    Dim ChildShiftX As Single = .FormShiftX * ControlSizeX
                    Dim ChildShiftY As Single = .FormShiftY * ControlSizeY
                    Dim NewFormShiftX As Single = (ChildShiftX - MouseDiffX) / ControlSizeX
                    Dim NewFormShiftY As Single = (ChildShiftY - MouseDiffY) / ControlSizeY
                    If NewFormShiftX > -1 AndAlso NewFormShiftX < 1 Then .FormShiftX = NewFormShiftX
                    If NewFormShiftY > -1 AndAlso NewFormShiftY < 1 Then .FormShiftY = NewFormShiftY
                End With
            End If

#Enable Warning BC42016

            ' Moving the anchor makes the next MouseMove measure only from this point, so the
            ' changes add up step by step. FillBitmaps then redraws the preview from the changed
            ' definition.
            PicMouse = e.Location
            Debug.Print(e.Delta.ToString)

            FillBitmaps(Definition)

        End Sub

        Private Sub ribbutSaveAsZip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutSaveAsZip.Click

            ' Saves the zip archive without the multi-page TIFF.
            SaveAll(False, True)

        End Sub

        Private Sub SaveAllSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutSavaAllIconSize.Click

            ' Saves the loose XML, PNG and ICO files without a TIFF or zip.
            SaveAll(False, False)

        End Sub

        ''' <summary>
        ''' DoTotalImage also writes a TIFF for each size and merges them into one multi-page TIFF;
        ''' DoZip packs the saved files into a zip and then deletes them.
        ''' </summary>
        Private Sub SaveAll(Optional ByVal DoTotalImage As Boolean = False, Optional ByVal DoZip As Boolean = False)

            Dim Pic As C1.Win.C1Input.C1PictureBox = Nothing
            Dim png As Image = Nothing
            Dim sav As New SaveFileDialog
            Const pngext As String = ".png"
            Const tifext As String = ".tif"
            Const zipext As String = ".zip"
            Const xmlext As String = ".xml"
            Const icoext As String = ".ico"
            Dim ZipFileName As String = ""
            ' This is Nothing if no installed encoder reports the TIFF MIME type.
            Dim codecInfo As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/tiff")
            Dim saveParameters As System.Drawing.Imaging.EncoderParameters = Nothing
            Dim saveParameter As System.Drawing.Imaging.EncoderParameter = Nothing
            Dim ssaveParameter As System.Drawing.Imaging.EncoderParameter = Nothing
            Dim SaveList As New List(Of String)
            Dim singlepages As Image = Nothing
            ' The temp path is only the starting value; it is replaced by the chosen file's folder
            ' once the dialog returns OK.
            Dim SaveFolder As String = System.IO.Path.GetTempPath
            Dim FullResSaveFolder As String = SaveFolder

            With sav
                .CheckFileExists = False
                .CheckPathExists = False
                If DoZip Then
                    .DefaultExt = pngext
                    .Filter = "Archiv (*" & zipext & ")|*" & zipext
                Else
                    .DefaultExt = pngext
                    .Filter = "Bild (*" & pngext & ")|*" & pngext
                End If
                .FilterIndex = 1
                .RestoreDirectory = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            End With

            ' If the dialog is cancelled, nothing is written and ZipFileName stays empty, so the
            ' zip step below is skipped.
            If sav.ShowDialog = DialogResult.OK Then
                Dim FileName As String = sav.FileName
                If DoZip Then
                    FullResSaveFolder = IO.Path.GetDirectoryName(sav.FileName)
                Else
                    FullResSaveFolder = IO.Path.GetDirectoryName(sav.FileName)
                End If
                ' Each entry is rendered as a square image of r by r pixels.
                Dim Resolutions() As Integer = {16, 20, 24, 32, 40, 48, 64, 96, 128, 160, 192, 256, 1024}
                ' All names come from the chosen file name without its extension. For example,
                ' choosing "logo.zip" in folder D gives D\logo.xml, D\logo_16.png, D\logo_16.ico
                ' and so on, and the archive D\logo.zip.
                ZipFileName = IO.Path.Combine(FullResSaveFolder, IO.Path.GetFileNameWithoutExtension(sav.FileName) & zipext)
                Dim xmlFileName As String = IO.Path.Combine(FullResSaveFolder, IO.Path.GetFileNameWithoutExtension(sav.FileName) & xmlext)
                SaveList.Add(xmlFileName)
                ' The XML file is written and listed before any image, so it is always the first
                ' entry in the zip.
                IO.File.WriteAllText(xmlFileName, Definition.GetXML)
                For Each r As Integer In Resolutions

                    png = Definition.ToBMP(r, r)
                    Dim pngFileName As String = IO.Path.Combine(FullResSaveFolder, IO.Path.GetFileNameWithoutExtension(FileName) & "_" & r.ToString & pngext)
                    Dim tifFileName As String = IO.Path.Combine(FullResSaveFolder, IO.Path.GetFileNameWithoutExtension(FileName) & "_" & r.ToString & tifext)
                    Dim icoFileName As String = IO.Path.Combine(FullResSaveFolder, IO.Path.GetFileNameWithoutExtension(FileName) & "_" & r.ToString & icoext)
                    ' Icons are written only for sizes below 80, which here means 16, 20, 24, 32,
                    ' 40, 48 and 64. Each icon is built from the handle of a bitmap copy of the
                    ' rendered image.
                    If r < 80 Then
                        Dim icobmp As New Bitmap(png)
                        Dim icoHandle As IntPtr = icobmp.GetHicon()
                        Dim iconImage As Icon = Icon.FromHandle(icoHandle)
                        Dim OwnStream As New IO.FileStream(icoFileName, IO.FileMode.Create)
                        iconImage.Save(OwnStream)
                        SaveList.Add(icoFileName)
                        OwnStream.Close()
                    End If
                    png.Save(pngFileName, System.Drawing.Imaging.ImageFormat.Png)
                    SaveList.Add(pngFileName)
                    ' The per-size TIFF files are not added to SaveList, so they are neither
                    ' zipped nor deleted.
                    If DoTotalImage Then
                        Dim TifFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(FileName), IO.Path.GetFileNameWithoutExtension(FileName) & tifext)
                        png.Save(tifFileName, System.Drawing.Imaging.ImageFormat.Tiff)

                        ' The first size starts the multi-frame file with LZW compression and the
                        ' MultiFrame flag. Each later size is appended as a page using
                        ' FrameDimensionPage. Save errors in both branches are swallowed.
                        If singlepages Is Nothing Then
                            saveParameters = New System.Drawing.Imaging.EncoderParameters(2)
                            saveParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, System.Drawing.Imaging.EncoderValue.CompressionLZW)
                            singlepages = New Bitmap(tifFileName)
                            saveParameters.Param(0) = saveParameter
                            saveParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, System.Drawing.Imaging.EncoderValue.MultiFrame)
                            saveParameters.Param(1) = saveParameter
                            Try
                                singlepages.Save(TifFile, codecInfo, saveParameters)
                            Catch
                            End Try
                        Else
                            saveParameters = New System.Drawing.Imaging.EncoderParameters(2)
                            ssaveParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, System.Drawing.Imaging.EncoderValue.FrameDimensionPage)
                            Dim CompressionParameter As System.Drawing.Imaging.EncoderParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, System.Drawing.Imaging.EncoderValue.CompressionLZW)
                            saveParameters.Param(0) = CompressionParameter
                            saveParameters.Param(1) = ssaveParameter
                            Try
                                singlepages.SaveAdd(System.Drawing.Image.FromFile(tifFileName), saveParameters)
                            Catch
                            End Try
                            Dim Count As Integer = singlepages.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)
                        End If
                    End If
                    png = Nothing
                Next
            End If
            sav = Nothing

            ' The archive is written only after a dialog choice set ZipFileName.
            If DoZip Then
                If ZipFileName <> "" Then
                    Dim fs As IO.FileStream
                    Dim zip As IO.Compression.ZipArchive
                    Dim zipStream As IO.Stream = Nothing
                    fs = IO.File.Create(ZipFileName)
                    zip = New IO.Compression.ZipArchive(fs, IO.Compression.ZipArchiveMode.Create)
                    fs.Flush()
                    fs.Close()
                    fs = IO.File.Create(ZipFileName)
                    zip = New IO.Compression.ZipArchive(fs, IO.Compression.ZipArchiveMode.Update)

                    ' Every file goes in under its bare file name with Fastest compression, so the
                    ' archive has no folders.
                    For Each sf As String In SaveList
                        Dim NewZipEntry As IO.Compression.ZipArchiveEntry = zip.CreateEntryFromFile(sf, IO.Path.GetFileName(sf), IO.Compression.CompressionLevel.Fastest)
                        Dim ZipStream2 As IO.Stream = NewZipEntry.Open
                        zipStream = IO.File.OpenRead(sf)
                        zipStream.CopyTo(ZipStream2)
                        ZipStream2.Flush()
                        ZipStream2.Close()
                        zipStream.Close()
                    Next
                    zip.Dispose()
                    Application.DoEvents()
                    ' Once the archive is closed, the listed source files are removed, leaving the
                    ' zip and any TIFF files. A file that cannot be deleted is skipped without
                    ' error.
                    For Each f As String In SaveList
                        Try
                            IO.File.Delete(f)
                        Catch
                        End Try
                    Next

                End If
            End If


            ' The Flush flag closes the multi-page TIFF, so it must come after the last SaveAdd.
            ' If no page was ever started, singlepages is Nothing and the resulting exception is
            ' caught.
            If DoTotalImage Then
                ' save any additional frames.
                ssaveParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, System.Drawing.Imaging.EncoderValue.Flush)
                saveParameters = New System.Drawing.Imaging.EncoderParameters(1)
                saveParameters.Param(0) = ssaveParameter
                Try
                    singlepages.SaveAdd(saveParameters)
                Catch exx As Exception

                End Try
            End If

            If Pic IsNot Nothing Then Pic.Margin = Margin

        End Sub

        ''' <summary>
        ''' Searches the installed encoders in order for an exact MIME string match and returns the
        ''' first one found, or Nothing if none matches.
        ''' </summary>
        Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo

            Dim j As Integer
            Dim encoders() As System.Drawing.Imaging.ImageCodecInfo

            encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

            For j = 0 To encoders.Length - 1

                If encoders(j).MimeType = mimeType Then
                    Return encoders(j)

                End If

            Next

            Return Nothing

        End Function

    End Class
End Namespace
