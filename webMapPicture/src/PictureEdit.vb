' Provides an embedded editor form for one WebPicture. It shows the image, names, date, file name,
' size-variant flags, coordinates, category combos and up to three links, and writes each user
' edit back into the held picture. RefreshControls copies the picture into the controls and
' redraws the map. Each change handler copies one control value into the picture and then calls
' RefreshControls again. The InternalCall flag is raised during a refresh so that handlers fired
' by those programmatic updates do nothing. Nothing is displayed until Load has filled the combo
' boxes and set MeShown, so Picture may be assigned before or after the form appears.
Imports System.IO
Imports Elribex.Foundation.Supplies
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne

Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips

Imports EXIFLibraryFramework ' TARGET .NET Framework 4.8

Public Class PictureEdit
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' The picture being edited; every handler reads and writes this instance, and RefreshControls
    ''' does nothing while it is Nothing.
    ''' </summary>
    Private _Picture As WebPicture = Nothing
    Private Folder0512 As String = "0512"
    Private Folder1024 As String = "1024"
    Private Folder1920 As String = "1920"

    Private File0512 As String = "_0512"
    Private File1024 As String = "_1024"
    Private File1920 As String = "_1920"

    ''' <summary>
    ''' Stays False until the Load handler has filled the combo boxes, so an earlier RefreshControls
    ''' call cannot set a SelectedIndex on an empty combo.
    ''' </summary>
    Private MeShown As Boolean = False

    Private OrigPicture As WebPicture

    'This region defines the Tile Map
    Dim MarkerVisible As Boolean = True
    ''' <summary>
    ''' Only MarkerVisible and MarkerOfGeoReferenceVisible are read below: the first decides whether
    ''' any overlay is added, and the second whether the position marker is drawn.
    ''' </summary>
    Dim MarkerTagsVisible As Boolean = False
    Dim MarkerGroupLine As Boolean = False
    Dim MarkerGroupnameVisible As Boolean = False
    Dim MarkerOfGeoReferenceVisible As Boolean = True
    Dim CurrentGeoFromTileMap As PointLatLng = New PointLatLng()
    Dim HitterPoint As PointLatLng = New PointLatLng()

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.TopLevel = False
        Me.InitializeControl()

    End Sub

    Protected Overrides Sub InitializeControl()

    End Sub

    ''' <summary>
    ''' Pushes every field of _Picture into the controls. InternalCall is True for the whole run, so
    ''' the Changed/ChangeCommitted handlers triggered here return without writing back. It is reset
    ''' to False at the end even when the caller is one of those handlers.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        InternalCall = True

        If Me.MeShown Then

            MyBase.RefreshControls() ' Call base class...

            If Not _Picture Is Nothing Then
                ' Reloads the image only if its path differs from the one cached in picImage.Tag,
                ' so repeated refreshes after small edits do not reread the file.
                Call Me.LoadPicture()
                ' For example, a 4000 by 3000 image is shown as "4000 px mal 3000 px".
                If Me.picImage.Image IsNot Nothing Then Me.inptxtSize.Text = Me.picImage.Image.Width.ToString & " px mal " & Me.picImage.Image.Height.ToString & " px"
                Me.picImage.SizeMode = PictureBoxSizeMode.Zoom
                Me.inptxtNameGerman.Text = _Picture.NameDE
                Me.inptextNameEnglish.Text = _Picture.NameEN
                Me.inptxtDate.Text = _Picture.Datum.ToLongDateString
                Me.inptxtNumber.Text = _Picture.SafeIndex.ToString
                Me.inptxtFilename.Text = _Picture.FilenameInAll
                ' Each check box only reports whether the size-variant file exists at the path the
                ' picture supplies; the boxes are never read back.
                Me.inpchk0512.Checked = File.Exists(_Picture.FilenameIn0512)
                Me.inpchk1024.Checked = File.Exists(_Picture.FilenameIn1024)
                Me.inpchk1920.Checked = File.Exists(_Picture.FilenameIn1920)
                ' A NumericUpDown throws if the assigned value lies outside its Minimum/Maximum,
                ' so the stored coordinates must fit the configured ranges.
                Me.inpnumLongitude.Value = _Picture.Lon
                Me.inpnumLatitude.Value = _Picture.Lat
                ' The stored numeric values are used directly as combo positions. A value beyond
                ' the item count raises ArgumentOutOfRangeException.
                Me.inpcmbObject.SelectedIndex = _Picture.PictureTheme
                Me.inpcmbDistrict.SelectedIndex = _Picture.Ortsteil
                Me.inpcmbAutor.SelectedIndex = _Picture.Autor
                Me.inpchkPublish.Checked = _Picture.CanBeExported

                ' Only the first three links are mapped to controls; further links are ignored.
                ' With fewer than three, the unused link controls keep whatever they showed
                ' before.
                Dim cnt As Integer = 0
                For Each Link As Link In _Picture.Links
                    cnt += 1
                    Select Case cnt
                        Case 1
                            Me.inpnumLink1.Value = Link.JOOMLAID
                            Me.inptxtLink1DE.Text = Link.TextDE
                            Me.inptxtLink1EN.Text = Link.TextEN
                            ' The check box is ticked only when the link type equals
                            ' LinkType.internal; the link handlers below write the reverse
                            ' mapping.
                            Me.inpchkExtern1.Checked = Link.LinkType = LinkType.internal
                            Me.inpcmbLanguage1.SelectedIndex = Link.Language
                        Case 2
                            Me.inpnumLink2.Value = Link.JOOMLAID
                            Me.inptxtLink2DE.Text = Link.TextDE
                            Me.inptxtLink2EN.Text = Link.TextEN
                            Me.inpchkExtern2.Checked = Link.LinkType = LinkType.internal
                            Me.inpcmbLanguage2.SelectedIndex = Link.Language
                        Case 3
                            Me.inpnumLink3.Value = Link.JOOMLAID
                            Me.inptxtLink3DE.Text = Link.TextDE
                            Me.inptxtLink3EN.Text = Link.TextEN
                            Me.inpchkExtern3.Checked = Link.LinkType = LinkType.internal
                            Me.inpcmbLanguage3.SelectedIndex = Link.Language
                    End Select
                Next

                Call Me.RefreshOSMTileMap()
                Me.Refresh()

            End If
        End If
        InternalCall = False
    End Sub

    Public Property Picture() As WebPicture
        Get
            Return _Picture
        End Get
        Set(ByVal Value As WebPicture)
            ' Stores whatever Value.Clone returns, not Value itself. A Nothing value throws here.
            ' The current FilenameInAll becomes OldFileName, the name the rename button keeps when
            ' it builds a new one.
            _Picture = Value.Clone
            _Picture.OldFileName = _Picture.FilenameInAll
            Call RefreshControls()

        End Set
    End Property

    ''' <summary>
    ''' Skips silently if there is no picture, the root folder is missing or the file does not
    ''' exist.
    ''' </summary>
    Private Sub LoadPicture()

        If _Picture Is Nothing Then Exit Sub

        If Not IO.Directory.Exists(Me._Picture.ParentPictureBook.PictureRootFolder) Then Exit Sub

        Dim FilePath As String = IO.Path.Combine(Me._Picture.ParentPictureBook.PictureRootFolder, _Picture.FilenameInAll)

        If CStr(Me.picImage.Tag) <> FilePath AndAlso IO.File.Exists(FilePath) Then
            ' Image.FromFile keeps the file locked until disposed. Drawing it into a new Bitmap
            ' and disposing the original releases the lock, while the copy stays displayed.
            Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(FilePath)
            Dim Picture2 As System.Drawing.Bitmap = New System.Drawing.Bitmap(img.Width, img.Height, img.PixelFormat)

            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Picture2)
                g.DrawImage(img, New System.Drawing.Rectangle(New System.Drawing.Point(0, 0), img.Size))
            End Using

            img.Dispose()

            ' The new image is assigned before the old one is disposed, so the PictureBox never
            ' holds a disposed image.
            Dim OldImage As System.Drawing.Image = picImage.Image
            picImage.Image = Picture2
            If OldImage IsNot Nothing Then OldImage.Dispose()
            Me.picImage.Tag = FilePath
        End If
    End Sub

    ''' <summary>
    ''' The combos are filled from their enums before MeShown is set and RefreshControls runs. This
    ''' order lets the SelectedIndex assignments find items.
    ''' </summary>
    Private Sub PictureEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InternalCall = True
        Me.conMain.Dock = DockStyle.Fill
        Me.picImage.Visible = True
        Me.picImage.Dock = DockStyle.Fill
        Me.picImage.Enabled = True
        Me.picImage.SizeMode = PictureBoxSizeMode.Zoom
        Me.Ribbon.Visible = False
        Me.FormBorderStyle = FormBorderStyle.None

        Me.Enabled = True


        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbObject, GetType(Thema), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbDistrict, GetType(Ortsteil), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbAutor, GetType(Autor), True, False, False)

        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbLanguage1, GetType(Language), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbLanguage2, GetType(Language), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbLanguage3, GetType(Language), True, False, False)

        Me.MeShown = True
        Call Me.RefreshControls()

    End Sub

    ''' <summary>
    ''' Configures the map once, centres it on the picture and rebuilds the marker overlays from
    ''' scratch on every call.
    ''' </summary>
    Private Sub RefreshOSMTileMap()

        Dim Marker As GMapMarker = Nothing

        ' An Id of Guid.Empty means no provider has been assigned yet. After OpenStreetMapProvider
        ' is set the Id is non-empty, so later calls skip this setup.
        If Guid.Empty = gmapOSMTileMap.MapProvider.Id Then
            Me.gmapOSMTileMap.Visible = True
            Me.gmapOSMTileMap.Dock = DockStyle.Fill

            gmapOSMTileMap.MapProvider = OpenStreetMapProvider.Instance
            With Me.gmapOSMTileMap
                .MinZoom = 2
                .MaxZoom = 24
                .Zoom = 16
                .MarkersEnabled = True
                .ShowCenter = False
            End With
        End If

        Dim Geo As PointLatLng = New PointLatLng()

        ' Only strictly positive longitude and latitude count as a known position. Otherwise the
        ' map is centred by a keyword search, and Geo stays empty, so no marker is drawn.
        If _Picture.Lon > 0 AndAlso _Picture.Lat > 0 Then
            Geo = New PointLatLng(_Picture.Lat, _Picture.Lon)
            Me.gmapOSMTileMap.Position = Geo
        Else
            Me.gmapOSMTileMap.SetPositionByKeywords("Würselen")
        End If

        Dim MarkerOverlay As New GMapOverlay("markers")
        Dim PolygoneOverlay As New GMapOverlay("Polies")

        If Not Geo.IsEmpty AndAlso MarkerOfGeoReferenceVisible Then
            Marker = New GMarkerGoogle(Geo, GMarkerGoogleType.blue)
            MarkerOverlay.Markers.Add(Marker)
        End If

        ' Clearing first stops overlays from piling up across refreshes. If MarkerVisible is
        ' False, the map is left with no overlays at all.
        Me.gmapOSMTileMap.Overlays.Clear()

        If Me.MarkerVisible Then
            Me.gmapOSMTileMap.Overlays.Add(PolygoneOverlay)
            Me.gmapOSMTileMap.Overlays.Add(MarkerOverlay)
        End If

        Me.gmapOSMTileMap.Refresh()
        Me.gmapOSMTileMap.Update()
        ' Stepping the zoom down one level and back leaves the level unchanged while the control
        ' processes two zoom changes.
        Dim CurrentZoom As Double = Me.gmapOSMTileMap.Zoom
        Me.gmapOSMTileMap.Zoom = CurrentZoom - 1
        Me.gmapOSMTileMap.Zoom = CurrentZoom

    End Sub

    ''' <summary>
    ''' Converts the clicked pixel into latitude and longitude rounded to five decimals, about metre
    ''' precision. RefreshControls then moves the map centre and marker there.
    ''' </summary>
    Private Sub gmapOSMTileMap_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles gmapOSMTileMap.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            Me._Picture.Lat = Math.Round(Me.gmapOSMTileMap.FromLocalToLatLng(e.X, e.Y).Lat, 5)
            Me._Picture.Lon = Math.Round(Me.gmapOSMTileMap.FromLocalToLatLng(e.X, e.Y).Lng, 5)
            Call Me.RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Like the handlers that follow, it writes one control value into _Picture only when the event
    ''' comes from the user, then refreshes every control from the picture.
    ''' </summary>
    Private Sub inpchkPublish_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkPublish.CheckedChanged

        If Not InternalCall Then
            _Picture.CanBeExported = inpchkPublish.Checked
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inptxtDate_TextChanged(sender As Object, e As EventArgs) Handles inptxtDate.TextChanged

        ' Runs on every keystroke, but the date is only taken when the text parses in the current
        ' culture. Partial input is ignored until it forms a valid date.
        If Not InternalCall Then
            Dim NewDate As Date
            If Date.TryParse(inptxtDate.Text, NewDate) Then
                _Picture.Datum = NewDate
                Call Me.RefreshControls()
            End If
        End If

    End Sub

    Private Sub inpcmbAutor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbAutor.ChangeCommitted

        If Not InternalCall Then
            _Picture.Autor = inpcmbAutor.SelectedIndex
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inptxtFilename_TextChanged(sender As Object, e As EventArgs) Handles inptxtFilename.TextChanged

        If Not InternalCall Then
            ' Changing the name also changes the path LoadPicture checks, so a name matching an
            ' existing file shows that image on the next refresh.
            _Picture.FilenameInAll = inptxtFilename.Text
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inpcmbObject_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbObject.ChangeCommitted

        If Not InternalCall Then
            _Picture.PictureTheme = inpcmbObject.SelectedIndex
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inpcmbDistrict_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbDistrict.ChangeCommitted

        If Not InternalCall Then
            _Picture.Ortsteil = inpcmbDistrict.SelectedIndex
            Call Me.RefreshControls()
        End If

    End Sub

    ''' <summary>
    ''' NameDE is written both on ChangeCommitted here and on TextChanged in
    ''' inptxtNameGerman_TextChanged_1.
    ''' </summary>
    Private Sub inptxtNameGerman_TextChanged(sender As Object, e As EventArgs) Handles inptxtNameGerman.ChangeCommitted

        If Not InternalCall Then
            _Picture.NameDE = inptxtNameGerman.Text
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inptextNameEnglish_TextChanged(sender As Object, e As EventArgs) Handles inptextNameEnglish.ChangeCommitted

        If Not InternalCall Then
            _Picture.NameEN = inptextNameEnglish.Text
            Call Me.RefreshControls()
        End If

    End Sub

    ''' <summary>
    ''' Updates the first link from its five controls. Links are counted in enumeration order over a
    ''' ToArray snapshot, and nr selects the position. If the picture has fewer links than nr,
    ''' nothing is written but the refresh still runs.
    ''' </summary>
    Private Sub inptxtLink1DE_TextChanged(sender As Object, e As EventArgs) Handles inptxtLink1DE.ChangeCommitted,
                                                                                    inptxtLink1EN.ChangeCommitted,
                                                                                    inpnumLink1.ValueChanged,
                                                                                    inpcmbLanguage1.ChangeCommitted,
                                                                                    inpchkExtern1.CheckedChanged

        If Not InternalCall Then
            Dim nr As Integer = 1
            Dim cnt As Integer = 0
            For Each Link As Link In _Picture.Links.ToArray
                cnt += 1
                If nr = cnt Then
                    Link.TextDE = Me.inptxtLink1DE.Text
                    Link.TextEN = Me.inptxtLink1EN.Text
                    Link.JOOMLAID = CInt(inpnumLink1.Value)
                    Link.Language = inpcmbLanguage1.SelectedIndex
                    ' CInt(True) is -1 in Visual Basic, so Math.Abs turns the check box into 1
                    ' when ticked and 0 when clear.
                    Link.LinkType = Math.Abs(CInt(inpchkExtern1.Checked))
                    Exit For
                End If
            Next
            Call Me.RefreshControls()
        End If

    End Sub
    ''' <summary>
    ''' Same as the first link handler, with nr = 2 selecting the second link.
    ''' </summary>
    Private Sub inptxtLink2DE_TextChanged(sender As Object, e As EventArgs) Handles inptxtLink2DE.ChangeCommitted,
                                                                                    inptxtLink2EN.ChangeCommitted,
                                                                                    inpnumLink2.ValueChanged,
                                                                                    inpcmbLanguage2.ChangeCommitted,
                                                                                    inpchkExtern2.CheckedChanged

        If Not InternalCall Then
            Dim nr As Integer = 2
            Dim cnt As Integer = 0
            For Each Link As Link In _Picture.Links.ToArray
                cnt += 1
                If nr = cnt Then
                    Link.TextDE = Me.inptxtLink2DE.Text
                    Link.TextEN = Me.inptxtLink2EN.Text
                    Link.JOOMLAID = CInt(inpnumLink2.Value)
                    Link.Language = inpcmbLanguage2.SelectedIndex
                    Link.LinkType = Math.Abs(CInt(inpchkExtern2.Checked))
                    Exit For
                End If
            Next
            Call Me.RefreshControls()
        End If

    End Sub

    ''' <summary>
    ''' Same as the first link handler, with nr = 3 selecting the third link.
    ''' </summary>
    Private Sub inptxtLink3DE_TextChanged(sender As Object, e As EventArgs) Handles inptxtLink3DE.ChangeCommitted,
                                                                                    inptxtLink3EN.ChangeCommitted,
                                                                                    inpnumLink3.ValueChanged,
                                                                                    inpcmbLanguage3.ChangeCommitted,
                                                                                    inpchkExtern3.CheckedChanged

        If Not InternalCall Then
            Dim nr As Integer = 3
            Dim cnt As Integer = 0
            For Each Link As Link In _Picture.Links.ToArray
                cnt += 1
                If nr = cnt Then
                    Link.TextDE = Me.inptxtLink3DE.Text
                    Link.TextEN = Me.inptxtLink3EN.Text
                    Link.JOOMLAID = CInt(inpnumLink3.Value)
                    Link.Language = inpcmbLanguage3.SelectedIndex
                    Link.LinkType = Math.Abs(CInt(inpchkExtern3.Checked))
                    Exit For
                End If
            Next
            Call Me.RefreshControls()
        End If

    End Sub

    Private Sub inptxtNameGerman_TextChanged_1(sender As Object, e As EventArgs) Handles inptxtNameGerman.TextChanged

        If Not InternalCall Then
            _Picture.NameDE = inptxtNameGerman.Text
            Call Me.RefreshControls()
        End If

    End Sub

    ''' <summary>
    ''' Builds the file name as date_name_lon_lat.JPG. For example, Lon 6.12345 and Lat 50.81234
    ''' give the position part "6.12345_50.81234". Latitude is padded to two integer digits, so 5.1
    ''' becomes "05.10000".
    ''' </summary>
    Private Sub inpbutReCalcFilename_Click(sender As Object, e As EventArgs) Handles inpbutReCalcFilename.Click
        With Me._Picture
            ' OldFileName is kept if already set, so repeated recalculations still refer to the
            ' name held before the first one.
            If .OldFileName = "" Then .OldFileName = .FilenameInAll
            Dim Datum As String = Format(.Datum, "yyyyMMdd")
            Dim Position As String = Format(.Lon, "0.00000") & "_" & Format(.Lat, "00.00000")
            ' Cultures with a comma as the decimal separator would otherwise put commas into the
            ' name.
            Position = Replace(Position, ",", ".")
            .FilenameInAll = (Datum & "_" & .PictureName & "_" & Position & ".JPG")
            Call Me.RefreshControls()
        End With
    End Sub

    ''' <summary>
    ''' Opens the current image in an external viewer executable at a fixed path. Any failure to
    ''' start it is swallowed.
    ''' </summary>
    Private Sub picImage_Click(sender As Object, e As EventArgs) Handles picImage.DoubleClick
        Try
            Call Shell("""c:\program Files\irfanview\i_view64.exe "" """ & IO.Path.Combine(_Picture.ParentPictureBook.PictureRootFolder, _Picture.FilenameInAll) & """")
        Catch
        End Try
    End Sub

End Class
