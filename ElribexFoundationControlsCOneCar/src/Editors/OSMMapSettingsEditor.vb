' Lets the user pick an OpenStreetMap source (an .osm or .zip file, or a folder of .osm files),
' choose the latitude/longitude box to read from it, and inspect the resulting map themes on a
' GMap.NET tile map. Saved settings fill BoundsToBeRead and OSMSource. RefreshMap then builds or
' re-reads the OSMMap and fills the theme grid. RefreshControls pushes the fields into the input
' controls and calls RefreshGmap, which rebuilds the overlays for the requested box, the loaded
' dataset extents and the selected theme. The shared InternalCall flag is set while code writes to
' controls, so the event handlers, which all check it, ignore those programmatic changes. Each
' user change to the source, bounds or north arrow is written to My.Settings and saved at once.
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Controls.COne.Cartographics.ccGMAP
Imports Elribex.Foundation.Controls.COne.Editors
Imports Elribex.Foundation.Drawing
Namespace Editors
Public Class OSMMapSettingsEditor
    Inherits ccBaseRibbonForm


    ''' <summary>
    ''' Form caption, assigned in InitControl.
    ''' </summary>
    Private Const HeaderSelect = "Einstellungen zur Hintergrundkarte"
    Private Const HeaderInfo = "Verzeichnis-Informationsdatei"
    ''' <summary>
    ''' The map being edited, either passed to the constructor or built by RefreshMap. While it is
    ''' Nothing, RefreshStatus disables the theme controls. The Map property hands it back to the
    ''' caller.
    ''' </summary>
    Private _Map As OSMMap
    ''' <summary>
    ''' Theme whose grid row is selected, found through the row's UserData. It drives the example
    ''' image, the Visible checkbox and the highlighted overlay in RefreshGmap.
    ''' </summary>
    Private CurrentTheme As AnyTheme = Nothing
    ''' <summary>
    ''' Box to read from the source, restored from settings and edited through the number fields or
    ''' a map selection. When min equals max on either axis, RefreshMap reads the whole source
    ''' instead of a clipped part.
    ''' </summary>
    Private BoundsToBeRead As OSMBounds
    Private Center As GeoReferencePoint = Nothing
    ''' <summary>
    ''' These three flags are mirrored into the checkboxes by RefreshControls and become the
    ''' IsVisibile values of the three overlays in RefreshGmap.
    ''' </summary>
    Private ThemeVisible As Boolean = True
    Private FrameOSMDataVisible As Boolean = False
    Private FrameMapZoomVisible As Boolean = True
    ''' <summary>
    ''' Path of the chosen file or folder; the empty string means nothing has been chosen yet.
    ''' </summary>
    Private OSMSource As String = ""

    ''' <summary>
    ''' Styles for the three overlays, created in InitControl. RefreshGmap dereferences them, so
    ''' InitControl must run before the first map refresh. Only the area ForeColor and the line
    ''' color and width reach the map.
    ''' </summary>
    Private DrawStyleFrameOSM As DrawStyle = Nothing
    Private DrawStyleFrameZoom As DrawStyle = Nothing
    Private DrawStyleCurrentTheme As DrawStyle = Nothing
    ''' <summary>
    ''' Outline color shared by the OSM frame style and the zoom frame style.
    ''' </summary>
    Private OutlineColor As Color = Color.Gray
    Private OSMWindowBounds As GMap.NET.RectLatLng = Nothing

    ''' <summary>
    ''' Assigns the German tooltip texts of the input controls; several controls get an empty text.
    ''' </summary>
    Private Sub SetToolTippsFromSmartDocumenter()
        SetToolTip(grdThemes, "")
        SetToolTip(inppanThemes, "")
        SetToolTip(InputGroupHeader1, "")
        SetToolTip(InputHtmlLabel1, "")
        SetToolTip(InputSeparator1, "")
        SetToolTip(InputLabel1, "Anzeige Datei oder Verzeichnis")
        SetToolTip(inptxtFileOrFolder, "Hier wird die geladene Datei oder das geladene Verzeichnis angezeigt.")
        SetToolTip(inpbutFile, "Öffnet die Datei mit den geladenen OSM-Karten.")
        SetToolTip(inpbutFolder, "Öffnet die Liste der Ordner, um ein Verzeichnis mit osm-Dateien auszuwählen.")
        SetToolTip(inpbutHelpOnOSM, "Zeigt die Hilfen zum Herunterladen von OSM-Daten an.")
        SetToolTip(InputGroupHeader3, "Eingabefelder für die geographische Länge und Breite(WGS84).")
        SetToolTip(inpnumLongitudeUR, "östliche Länge für rechten Kartenausschnitt.")
        SetToolTip(inpnumLatitudeUR, "nördliche Breite für oberen Kartenausschnitt.")
        SetToolTip(inpnumLongitudeLL, "östliche Länge für linken Kartenausschnitt.")
        SetToolTip(InputLabel5, "")
        SetToolTip(inpnumLatitudeLL, "nördliche Breite für unteren Kartenausschnitt.")
        SetToolTip(inpbutReadMap, "")
        SetToolTip(InputGroupHeader5, "Anzeigeneinstellung für den Nordpfeil.")
        SetToolTip(inpoptNorthArrowNone, "Der Nordpfeil wird nicht angezeigt.")
        SetToolTip(inpoptNorthArrowUL, "Der Nordpfeil wird links oben angezeigt.")
        SetToolTip(inpoptNorthArrowLL, "Der Nordpfeil wird links unten angezeigt.")
        SetToolTip(inpoptNorthArrowUR, "Der Nordpfeil wird rechts oben angezeigt.")
        SetToolTip(inpoptNorthArrowLR, "Der Nordpfeil wird rechts unten angezeigt.")
        SetToolTip(inpanThemeSetting, "")
        SetToolTip(inpgrpThemeHeader, "Möglichkeiten zur Bearbeitung des ausgewählten Themas.")
        SetToolTip(inpchkVisible, "Durch anklicken wird das ausgewählte Thema in der Hintergrundkarte angezeigt.")
        SetToolTip(InputGroupHeader4, "Ändert die Darstellung des Ausgewählten Themas.")
        SetToolTip(inpImgExample, "Zeigt ein Beispiel für die ausgewählte Darstellung an.")
        SetToolTip(inpbutDrawStyleEdit, "Möglichkeiten zur Änderung der Darstellung.")
        SetToolTip(InputGroupHeader6, "")
        SetToolTip(inpbutExportTheme, "")
        SetToolTip(InputLabel8, "")
        SetToolTip(inpbutMap, "auf der Karte ausgewählten Ausschnitt (dort mit [Shift] linke Maustaste und aufziehen) übernehmen")
        SetToolTip(InputGroupHeader2, "Hier können die gewünschten Anzeigen in der Karte ausgewählt werden.")
        SetToolTip(inpchkFrameOSMDataVisible, "Zeigt den Rahmen der im Kartenausschnitt eingegebenen OSM-Daten an.")
        SetToolTip(inpchkFrameMapZoomVisible, "Zeigt den Rahmen für den gewählten Kartenausschnitt an.")
        SetToolTip(inpchkOSMThemeVisible, "Hebt das ausgewählte Kartenthema farbig hervor.")
        SetToolTip(inpbutFrameOSM, "Öffnet die Registerkarte mit der Auswahl und Bearbeitung  der Farben für den Rahmen der OSM-Daten.")
        SetToolTip(inpbutFrameZoom, "Öffnet die Registerkarte mit der Auswahl und Bearbeitung der Farben für den Kartenaussschnitt.")
        SetToolTip(inpbutTheme, "Öffnet die Registerkarte mit der Auswahl und Bearbeitung der Farben für das ausgewählte Kartenthema.")
        SetToolTip(InputGroupHeader7, "Koordinaten des Mauszeigers im Kartenausschnitt.")
        SetToolTip(inplblLongitude, "Anzeige der Länge")
        SetToolTip(inptxtLongitude, "geographische Länge des Mauszeigers")
        SetToolTip(inplblLatitude, "Anzeige der Breite")
        SetToolTip(inptxtLatitude, "geographische Breite des Mauszeigers")
        SetToolTip(InputGroupHeader8, "")
        SetToolTip(inptxtMapHelp, "")
        SetToolTip(conMain, "Bereiche zu Einstellungen der Hintergrundkarte.")
        SetToolTip(panCombos, "")
        SetToolTip(panThemesettings, "")
        SetToolTip(C1SplitContainer1, "")
        SetToolTip(panGmap, "")
        SetToolTip(conProperties, "")
        SetToolTip(panTable, "")
        SetToolTip(panCurrentTheme, "")
        SetToolTip(panOSMMap, "")
    End Sub

    ''' <summary>
    ''' AsControl = True clears TopLevel so the form can be hosted inside another control.
    ''' InternalCall is raised before InitializeComponent so events fired while the designer code
    ''' sets initial values are ignored.
    ''' </summary>
    Public Sub New(Map As OSMMap, Settings As GeoReferencePoint, Optional AsControl As Boolean = False)

        MyBase.New()

        Me.TopLevel = Not AsControl
        _Map = Map
        InternalCall = True
        InitializeComponent()
        ' The Settings argument is only stored here.
        Center = Settings
        InitControl()
        ' InitControl ends by clearing InternalCall, so it is raised again before RefreshMap. With
        ' the default ReReadMap = False, RefreshMap reads from disk only when no map was passed
        ' in.
        InternalCall = True
        RefreshMap()
        InternalCall = False
    End Sub

    ''' <summary>
    ''' One-time setup run from the constructor. It sizes the panels, builds the three overlay
    ''' styles, restores the source, bounds and north-arrow choice from My.Settings, and configures
    ''' the coordinate inputs. Finally it draws everything through RefreshControls.
    ''' </summary>
    Private Sub InitControl()

        Cursor = Cursors.WaitCursor
        InternalCall = True
        MinimizeBox = True
        MaximizeBox = True

        CenterToParent()

        ' set splitter and panel parameters

        Text = HeaderSelect
        DrawStyleFrameOSM = New DrawStyle
        ' The side panels keep a fixed minimum width and do not scale. panOSMMap keeps its
        ' relative size so the map area grows with the form.
        With panCombos
            .Resizable = True
            .MinWidth = 350
            .Width = 350
            .SizeRatio = 1
            .KeepRelativeSize = False
        End With

        With panThemesettings
            .Resizable = True
            .MinWidth = 300
            .Width = 300
            .SizeRatio = 1
            .KeepRelativeSize = False

        End With
        With panGmap
        End With

        With panOSMMap
            .Resizable = True
            .MinWidth = 300
            .Width = 360
            .SizeRatio = 98
            .KeepRelativeSize = True
        End With

        ' Style for the outlines of the loaded OSM datasets. RefreshGmap fills with a solid brush
        ' built from ForeColor, so alpha 128 keeps the tiles visible beneath the box.
        With DrawStyleFrameOSM
            .AreaAttribute = New Elribex.Foundation.Drawing.AreaAttribute()
            With .AreaAttribute
                .HatchStyle = Drawing2D.HatchStyle.Cross
                .ForeColor = Color.FromArgb(128, 128, 128, 255)
                .BackColor = Color.Transparent
            End With
            .LineAttribute = New Elribex.Foundation.Drawing.LineAttribute()
            With .LineAttribute
                .Color = OutlineColor
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With
        ' Style for the requested box (FrameHere overlay), also half-transparent with alpha 128.
        DrawStyleFrameZoom = New DrawStyle
        With DrawStyleFrameZoom
            .AreaAttribute = New Elribex.Foundation.Drawing.AreaAttribute()
            With .AreaAttribute
                .HatchStyle = Drawing2D.HatchStyle.DottedGrid
                .ForeColor = Color.FromArgb(128, 192, 0, 128)
                .BackColor = Color.Transparent
            End With
            .LineAttribute = New Elribex.Foundation.Drawing.LineAttribute()
            With .LineAttribute
                .Color = OutlineColor
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With
        ' Style for highlighting the selected theme: forest green fill, yellow outline. The dash
        ' style comes from the theme itself in RefreshGmap.
        DrawStyleCurrentTheme = New DrawStyle
        With DrawStyleCurrentTheme
            .AreaAttribute = New Elribex.Foundation.Drawing.AreaAttribute()
            With .AreaAttribute
                .HatchStyle = Drawing2D.HatchStyle.Horizontal
                .ForeColor = Color.ForestGreen
                .BackColor = Color.Transparent
            End With
            .LineAttribute = New Elribex.Foundation.Drawing.LineAttribute()
            With .LineAttribute
                .Color = Color.Yellow
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With

        ' An empty saved source leaves OSMSource at its initial empty string.
        If Not My.Settings.OSMMapSource = "" Then OSMSource = My.Settings.OSMMapSource
        ' The requested box comes back from the last session's saved values. UpdateBoundSettings
        ' writes them whenever the user changes them.
        BoundsToBeRead = New OSMBounds()
        BoundsToBeRead.minlat = My.Settings.OSMMapLatitudeLL
        BoundsToBeRead.minlon = My.Settings.OSMMapLongitudeLL
        BoundsToBeRead.maxlat = My.Settings.OSMMapLatitudeUR
        BoundsToBeRead.maxlon = My.Settings.OSMMapLongitudeUR
        ' Latitudes are limited to ±90 and longitudes to ±180. Decimal(1, 0, 0, False, 2) is 1
        ' with scale 2, i.e. a step of 0.01. The degree sign is shown through CurrencySymbol with
        ' six decimal places.
        With inpnumLatitudeLL
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
            .Maximum = 90
            .Minimum = -90
            .Increment = New Decimal(1, 0, 0, False, 2)
            .CurrencySymbol = "°"
            .DecimalPlaces = 6
        End With
        With inpnumLatitudeUR
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
            .Maximum = 90
            .Minimum = -90
            .Increment = New Decimal(1, 0, 0, False, 2)
            .CurrencySymbol = "°"
            .DecimalPlaces = 6
        End With
        With inpnumLongitudeLL
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
            .Maximum = 180
            .Minimum = -180
            .Increment = New Decimal(1, 0, 0, False, 2)
            .CurrencySymbol = "°"
            .DecimalPlaces = 6
        End With
        With inpnumLongitudeUR
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
            .Maximum = 180
            .Minimum = -180
            .Increment = New Decimal(1, 0, 0, False, 2)
            .CurrencySymbol = "°"
            .DecimalPlaces = 6
        End With
        ' Restores the saved north-arrow option index into the option group.
        inpoptNorthArrowNone.SelectedIndex = My.Settings.NortArrowPosition
        ' Short usage note for the tile map: wheel zoom, right-drag pan, and Shift plus left-drag
        ' to select the area that inpbutMap takes over.
        Dim help As String = "Mausrad: Zoomstufe ändern" & vbCrLf
        help &= "Verschieben: rechte Maustaste halten" & vbCrLf
        help &= "Ausschnitt: [Shift] linke Maustaste aufziehen" & vbCrLf
        inptxtMapHelp.Text = help

        SetToolTippsFromSmartDocumenter()
        AddContextMenuToControl(Me.Controls)
        SetVisualStyle("", False, True)
        ' Pushes the restored values into the controls and draws the map. InternalCall is cleared
        ' afterwards so later user edits reach the handlers.
        RefreshControls()
        InternalCall = False
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Enables the theme grid, the theme editing groups and the north-arrow options only while a
    ''' map is loaded.
    ''' </summary>
    Protected Sub RefreshStatus()

        Dim Enabled As Boolean = Not _Map Is Nothing
        grdThemes.Enabled = Enabled
        InputGroupHeader4.Enabled = Enabled
        inpgrpThemeHeader.Enabled = Enabled
        inpoptNorthArrowLL.Enabled = Enabled
        inpoptNorthArrowUL.Enabled = Enabled
        inpoptNorthArrowLR.Enabled = Enabled
        inpoptNorthArrowUR.Enabled = Enabled
        inpoptNorthArrowNone.Enabled = Enabled
        inpchkVisible.Enabled = Enabled
    End Sub

    ''' <summary>
    ''' Copies the form's fields into the controls, then redraws the map overlays. The theme row is
    ''' found by reference equality with CurrentTheme. It always leaves InternalCall False, whatever
    ''' the caller had set, so code after a call runs with handlers active.
    ''' </summary>
    Protected Sub RefreshControls()

        InternalCall = True
        inptxtFileOrFolder.Text = OSMSource

        inpchkOSMThemeVisible.Checked = ThemeVisible
        inpchkFrameMapZoomVisible.Checked = FrameMapZoomVisible
        inpchkFrameOSMDataVisible.Checked = FrameOSMDataVisible
        If Not CurrentTheme Is Nothing Then
            inpchkVisible.Checked = CurrentTheme.Visible
            For Each Row As Row In grdThemes.Rows
                If Row.UserData Is CurrentTheme Then
                    grdThemes.RowSel = Row.Index

                End If
            Next
        End If
        ' The number fields show the box as stored, after the handler has sorted min and max.
        inpnumLatitudeLL.Value = BoundsToBeRead.minlat
        inpnumLatitudeUR.Value = BoundsToBeRead.maxlat
        inpnumLongitudeLL.Value = BoundsToBeRead.minlon
        inpnumLongitudeUR.Value = BoundsToBeRead.maxlon
        RefreshGmap()
        InternalCall = False
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the caller can still read Map after a modal ShowDialog returns.
    ''' </summary>
    Private Sub inpbutCancel_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()

    End Sub

    ''' <summary>
    ''' As with Cancel, the form is only hidden so the loaded map stays reachable through Map.
    ''' </summary>
    Private Sub inpbutOK_Click(sender As Object, e As EventArgs)

        Me.DialogResult = DialogResult.OK
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Ignored while RefreshMap fills the grid (InternalCall set). A throwaway DrawStyleEditor
    ''' renders the theme's style at the picture box size and is disposed right after.
    ''' </summary>
    Private Sub grdThemes_Change(sender As Object, e As EventArgs) Handles grdThemes.RowColChange
        If Not (InternalCall) Then
            CurrentTheme = CType(grdThemes.Rows(grdThemes.RowSel).UserData, AnyTheme)
            Dim DSE As New DrawStyleEditor(CurrentTheme.DrawStyle, CurrentTheme.Text, True)
            inpImgExample.Image = DSE.Example(New Size(inpImgExample.Width, inpImgExample.Height))
            DSE.Dispose()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Chooses a single .osm or .zip file. ReadMapInfo serves only as a check here: a non-Nothing
    ''' result accepts the file and saves it as the source. The map itself is read only when
    ''' inpbutReadMap calls RefreshMap(True).
    ''' </summary>
    Private Sub inpbutFile_Click(sender As Object, e As EventArgs) Handles inpbutFile.Click
        Dim oFF As New OpenFileDialog
        Dim bounds As OSMBounds = Nothing
        With oFF
            ' Without a stored file that still exists, the dialog opens in the current directory;
            ' otherwise it preselects the stored file.
            If OSMSource = "" Or Not IO.File.Exists(OSMSource) Then
                .InitialDirectory = IO.Directory.GetCurrentDirectory
            Else
                .FileName = OSMSource
            End If
            .Filter = "Openstreetmap Karte (*.osm)|*.osm|gepackte Openstreetmap Karte (*.zip)|*.zip"
            .FilterIndex = 1
            .RestoreDirectory = True
            .AutoUpgradeEnabled = True
            .ReadOnlyChecked = True
            .ShowReadOnly = True
            If .ShowDialog = DialogResult.OK Then
                bounds = OSMTools.ReadMapInfo(.FileName, False, 0, 0)
                If Not bounds Is Nothing Then
                    OSMSource = .FileName
                    My.Settings.OSMMapSource = OSMSource
                    My.Settings.Save()
                    RefreshControls()
                Else
                    MSGBox("Die Datei enthält offensichtlich keine Karte." & vbCrLf & vbCrLf &
                           "Überprüfen Sie die Auswahl der Datei oder den Inhalt der OSM-Datei",
                            MsgBoxStyle.SystemModal, Nothing, "", "")

                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Chooses a folder of .osm files. Only the first file returned by GetFiles is probed with
    ''' ReadMapInfo. A folder holding only .zip files counts as empty. As with a file, the map is
    ''' read later through inpbutReadMap.
    ''' </summary>
    Private Sub inpbutFolder_Click(sender As Object, e As EventArgs) Handles inpbutFolder.Click
        Dim oFF As New FolderBrowserDialog

        Dim bounds As OSMBounds = Nothing
        With oFF
            ' Starts on the desktop unless the stored source is an existing folder.
            If OSMSource = "" Or Not IO.Directory.Exists(OSMSource) Then
                .RootFolder = Environment.SpecialFolder.Desktop
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Else
                .SelectedPath = OSMSource
            End If
            .Description = "Wählen Sie ein Verzeichnis mit osm-Dateien aus."
            If .ShowDialog = DialogResult.OK Then
                Dim Files As String() = IO.Directory.GetFiles(.SelectedPath, "*.osm")
                If Files.Count > 0 Then
                    bounds = OSMTools.ReadMapInfo(Files(0), False, 0, 0)

                    If Not bounds Is Nothing Then
                        OSMSource = .SelectedPath
                        My.Settings.OSMMapSource = OSMSource
                        My.Settings.Save()
                        RefreshControls()
                    Else
                        MSGBox("Das Verzeichnis enthält offensichtlich keine Dateien für eine Karte." & vbCrLf & vbCrLf &
                     "Überprüfen Sie die Dateien in dem Verzeichnis.",
                     MsgBoxStyle.SystemModal, Nothing, "", "")
                    End If
                Else
                    ' An empty folder gets the same message as a folder whose first .osm file
                    ' yields no bounds.
                    MSGBox("Das Verzeichnis enthält offensichtlich keine Dateien für eine Karte." & vbCrLf & vbCrLf &
                     "Überprüfen Sie die Dateien in dem Verzeichnis.",
                     MsgBoxStyle.SystemModal, Nothing, "", "")
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Builds a new OSMMap from OSMSource when none exists or ReReadMap is True, then fills the
    ''' theme grid from the map. The DoEvents and Refresh calls let the wait cursor appear before a
    ''' possibly long read.
    ''' </summary>
    Private Sub RefreshMap(Optional ReReadMap As Boolean = False)

        InternalCall = True
        Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Refresh()
        Dim NutzerMap As OSMMap = Nothing
        If _Map Is Nothing Or ReReadMap Then
            ' A missing source skips reading, so an existing _Map stays as it is.
            If IO.File.Exists(OSMSource) OrElse IO.Directory.Exists(OSMSource) Then
                Try
                    ' Example: saved box minlat 52.5, maxlat 52.5 (zero height) uses the
                    ' constructor that reads the whole source. A box of 52.4 to 52.6 and 13.2 to
                    ' 13.6 reads only that area.
                    If BoundsToBeRead.minlat = BoundsToBeRead.maxlat OrElse
                       BoundsToBeRead.minlon = BoundsToBeRead.maxlon Then
                        NutzerMap = New OSMMap(OSMSource, True)
                    Else
                        NutzerMap = New OSMMap(OSMSource, BoundsToBeRead, False, True)
                    End If
                    _Map = NutzerMap
                Catch ex As Exception
                    MSGBox("Beim Lesen der Karte bzw. der Ausschnitt ist ein Fehler aufgetreten. " &
                           "Vermutlich ist der Ausschnitt zu groß und kann nicht geladen werden.", MsgBoxStyle.Critical, "Karten lesen", "", "")

                End Try
            End If
        End If
        If Not _Map Is Nothing Then
            ' One column and no fixed row; each theme becomes a row whose text is the theme name
            ' and whose UserData is the theme object. Other handlers use that UserData to find the
            ' theme behind a row. The first row is selected and becomes CurrentTheme.
            With grdThemes
                .Redraw = False
                .Clear(ClearFlags.All)
                .AllowAddNew = False
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.SingleColumn
                .SelectionMode = SelectionModeEnum.Row
                .Cols.Count = 1
                .Cols.Fixed = 0
                .Rows.Count = 0
                .ExtendLastCol = True
                Dim Row As Row = Nothing
                For Each oThm In _Map.ThemeList
                    Row = .Rows.Add()
                    Row(0) = oThm.Text
                    Row.UserData = oThm
                Next
                .Select(0, 0)
                CurrentTheme = CType(.Rows(0).UserData, AnyTheme)
                .AutoSizeRows()
                .Redraw = True
            End With
            ' Renders the example image for the newly selected first theme, since the grid event
            ' was suppressed during filling.
            Dim DSE As New DrawStyleEditor(CurrentTheme.DrawStyle, CurrentTheme.Text, True)

            inpImgExample.Image = DSE.Example(New Size(inpImgExample.Width, inpImgExample.Height))
            DSE.Dispose()
        Else
            ' Without a map, a single placeholder row tells the user that no themes exist.
            With grdThemes
                .ExtendLastCol = True
                grdThemes.Clear()
                .Rows.Count = 1
                .Cols.Count = 1
                .Rows(0)(0) = "keine Themen verfügbar"

            End With

        End If
        RefreshControls()
        RefreshStatus()
        Cursor = Cursors.Default
        Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes the checkbox straight into the selected theme's Visible flag. The highlight overlay
    ''' is not rebuilt here.
    ''' </summary>
    Private Sub inpchkVisible_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkVisible.CheckedChanged
        If Not InternalCall Then
            If Not CurrentTheme Is Nothing Then CurrentTheme.Visible = inpchkVisible.Checked
        End If
    End Sub

    ''' <summary>
    ''' Returns the current map, which after a re-read is a newly built object rather than the one
    ''' passed in.
    ''' </summary>
    Public ReadOnly Property Map As OSMMap
        Get
            Return _Map
        End Get
    End Property

    ''' <summary>
    ''' Opens the style editor modally on the selected theme's style. Afterwards it copies the area,
    ''' line and text attributes into the theme's own DrawStyle object and redraws the example
    ''' image.
    ''' </summary>
    Private Sub DrawStyleEdit_Click(sender As Object, e As EventArgs) Handles inpbutDrawStyleEdit.Click
        Cursor = Cursors.WaitCursor
        Refresh()
        Dim DSE As New DrawStyleEditor(CurrentTheme.DrawStyle, CurrentTheme.Text, True)
        DSE.ShowDialog()
        CurrentTheme.DrawStyle.AreaAttribute = DSE.DrawStyle.AreaAttribute
        CurrentTheme.DrawStyle.LineAttribute = DSE.DrawStyle.LineAttribute
        CurrentTheme.DrawStyle.TextAttribute = DSE.DrawStyle.TextAttribute
        inpImgExample.Image = DSE.Example(New Size(inpImgExample.Width, inpImgExample.Height))
        DSE.Dispose()

        Cursor = Cursors.Default
        Refresh()
    End Sub
    ''' <summary>
    ''' All four coordinate fields share this handler, which fires on committed changes only. It
    ''' reads all four values and orders each pair. Example: LL longitude 13.5 and UR longitude 13.2
    ''' give max 13.2 &lt; min 13.5, so they are swapped to minlon 13.2, maxlon 13.5.
    ''' RefreshControls then writes the sorted values back into the fields.
    ''' </summary>
    Private Sub inpnumLongitudeUR_ValueChanged(sender As Object, e As EventArgs) _
        Handles inpnumLongitudeUR.ChangeCommitted,
                 inpnumLongitudeLL.ChangeCommitted,
                 inpnumLatitudeUR.ChangeCommitted,
                 inpnumLatitudeLL.ChangeCommitted
        If Not InternalCall Then
            Dim rest As Double = 0
            Dim max As Double = Convert.ToDouble(inpnumLongitudeUR.Value)
            Dim min As Double = Convert.ToDouble(inpnumLongitudeLL.Value)
            If max < min Then
                rest = max
                max = min
                min = rest
            End If
            BoundsToBeRead.maxlon = max
            BoundsToBeRead.minlon = min
            max = Convert.ToDouble(inpnumLatitudeUR.Value)
            min = Convert.ToDouble(inpnumLatitudeLL.Value)
            If max < min Then
                rest = max
                max = min
                min = rest
            End If
            BoundsToBeRead.minlat = min
            BoundsToBeRead.maxlat = max
            UpdateBoundSettings()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Saves the box to My.Settings so InitControl restores it next time, then redraws the box
    ''' overlay.
    ''' </summary>
    Private Sub UpdateBoundSettings()
        With BoundsToBeRead
            My.Settings.OSMMapLatitudeLL = .minlat
            My.Settings.OSMMapLatitudeUR = .maxlat
            My.Settings.OSMMapLongitudeLL = .minlon
            My.Settings.OSMMapLongitudeUR = .maxlon
            My.Settings.Save()
            RefreshGmap()
        End With
    End Sub
    ''' <summary>
    ''' Forces a fresh read of the source with the current box and replaces _Map.
    ''' </summary>
    Private Sub inpbutReadMap_Click(sender As Object, e As EventArgs) Handles inpbutReadMap.Click
        RefreshMap(True)
    End Sub

    ''' <summary>
    ''' Maps option index 0 to 4 onto None, UL, LL, UR, LR. Any other index leaves the map's arrow
    ''' unchanged but is still saved. The saved index is what InitControl restores.
    ''' </summary>
    Private Sub inpoptNorthArrowUL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptNorthArrowLL.SelectedIndexChanged
        If Not InternalCall Then
            If Not _Map Is Nothing Then
                Dim i As Integer = inpoptNorthArrowLL.SelectedIndex
                Select Case i
                    Case 0
                        _Map.NorthArrow = NorthArrowPosition.None
                    Case 1
                        _Map.NorthArrow = NorthArrowPosition.UL
                    Case 2
                        _Map.NorthArrow = NorthArrowPosition.LL
                    Case 3
                        _Map.NorthArrow = NorthArrowPosition.UR
                    Case 4
                        _Map.NorthArrow = NorthArrowPosition.LR
                End Select
                My.Settings.NortArrowPosition = i
                My.Settings.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the clipboard contents with an image of the tile map as currently drawn, overlays
    ''' included.
    ''' </summary>
    Private Sub inpbutExportTheme_Click(sender As Object, e As EventArgs) Handles inpbutExportTheme.Click
        Clipboard.Clear()
        Clipboard.SetImage(gmapOSMTileMap.ToImage)

    End Sub

    ''' <summary>
    ''' Shows German step-by-step instructions for exporting .osm data from the OpenStreetMap
    ''' website. The message box result is not used.
    ''' </summary>
    Private Sub inpbutHelpOnOSM_Click(sender As Object, e As EventArgs) Handles inpbutHelpOnOSM.Click
        Dim msg As String = ""
        msg &= "Der PointList-Editor kann die Original-Daten der OpenStreetMap " &
              "Karte nutzen. Dazu müssen diese Daten in einer Datei oder in mehreren " &
              "Dateien in einem Verzeichnis vorliegen." & vbCrLf & vbCrLf
        msg &= "Die Datei bzw. das Verzeichnis wird hier eingestellt. Die Datei(en)" &
               " müssen die Endung '.osm' haben." & vbCrLf & vbCrLf
        msg &= "Um eine solche Datei (oder auch mehrere) herunterzuladen, surfen " &
               "Sie in Ihrem Browser zu https://www.openstreetmap.org." & vbCrLf & vbCrLf
        msg &= "Stellen Sie zunächst den Bereich, den Sie haben wollen in der " &
               "Karte ein." & vbCrLf & vbCrLf
        msg &= "Stellen Sie zunächst den Bereich, den Sie haben wollen in der " &
               "Karte ein Dies geschieht durch heranzoomen. Dann klicken Sie auf ´Export´ und die Registerkarte ´Exportieren´ erscheint. " &
               "Der eingestellte Bereich ist zu groß, wenn die blaue Schaltfläche " &
               "-Export- nicht erscheint. Verkleinern Sie den Bereich. Die maximal mögliche zu exportierende Größe ist erreicht, wenn das blaue " &
               "Feld-Export- erscheint. "
        msg &= "Wenn Sie einen Fehler erhalten, verkleinern Sie den Bereich! Es " &
               "wird irgendwann gelingen. OSM hat die Menge der Daten stark begrenzt." & vbCrLf & vbCrLf
        msg &= "Speichern Sie die heruntergeladenen Dateien (falls Sie mehr " &
               "als einen Download brauchen, um Ihren gewünschten Kartenausschnitt " &
               "abzudecken, sind das mehrere Dateien." & vbCrLf & vbCrLf
        msg &= "Kopieren Sie die Dateien in ein Verzeichnis Ihrer Wahl und stellen " &
               "Sie das Verzeichnis hier ein." & vbCrLf & vbCrLf
        msg &= "Der PointList-Editor kommt mit sich überlappenden Karten-Dateien " &
               "zurecht. Sie müssen den gesamten Ausschnitt nicht so sorgfältig " &
               "aufteilen." & vbCrLf & vbCrLf
        msg &= "Der PointList-Editor wird eine gewisse Zeit benötigen, um die " &
               "typisch doch großen Dateien zu laden und die Informationen zu " &
               "extrahieren. Bitte haben Sie etwas Geduld" & vbCrLf & vbCrLf
        Dim i As MsgBoxResult = MSGBox(msg, MsgBoxStyle.Information, "Hilfe zum Herunterladen von OpenStreetMap Daten", "", "")
    End Sub

    ''' <summary>
    ''' Hands every command key to the base form's ProcessSpecialKeys.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Return ProcessSpecialKeys(Message, KeyData)
    End Function

    ''' <summary>
    ''' Rebuilds the three overlays from scratch on every call. On the first call only, a provider
    ''' Id of Guid.Empty means no provider is set yet. The control is then switched to the
    ''' OpenStreetMap provider, zoom 2 to 24 starting at 12, and centred on the box.
    ''' </summary>
    Private Sub RefreshGmap()

        Dim MaxLatitude As Double = 0
        Dim MinLongitude As Double = 0
        Dim MinLatitude As Double = 0
        Dim MaxLongitude As Double = 0
        Dim BrushFrame As Brush = Nothing
        Dim PenFrame As Pen
        If Guid.Empty = gmapOSMTileMap.MapProvider.Id Then
            gmapOSMTileMap.Visible = True
            gmapOSMTileMap.Dock = DockStyle.Fill

            gmapOSMTileMap.MapProvider = GMap.NET.MapProviders.OpenStreetMapProvider.Instance
            With gmapOSMTileMap
                .MinZoom = 2
                .MaxZoom = 24
                .Zoom = 12
                .MarkersEnabled = True
                .ShowCenter = True
            End With

            If Not BoundsToBeRead Is Nothing Then
                ' Midpoint of the box. Example: lat 52.4 to 52.6 and lon 13.2 to 13.6 give centre
                ' (52.5, 13.4). PointLatLng takes latitude first.
                Dim Center = New GMap.NET.PointLatLng((BoundsToBeRead.maxlat + BoundsToBeRead.minlat) / 2, (BoundsToBeRead.maxlon + BoundsToBeRead.minlon) / 2)
                gmapOSMTileMap.Position = Center
            Else
                gmapOSMTileMap.SetPositionByKeywords("Berlin")
            End If
        End If
        Dim GMAPDatasetFrames As New GMap.NET.WindowsForms.GMapOverlay("FrameOSM")
        Dim GMAPFrame As New GMap.NET.WindowsForms.GMapOverlay("FrameHere")
        Dim GMAPTheme As New GMap.NET.WindowsForms.GMapOverlay("Theme")

        ' Corners go counter-clockwise from lower left: LL, LR, UR, UL. Each corner pairs a
        ' latitude with a longitude from BoundsToBeRead.
        Dim PointLL As New GMap.NET.PointLatLng(BoundsToBeRead.minlat, BoundsToBeRead.minlon)
        Dim PointLR As New GMap.NET.PointLatLng(BoundsToBeRead.minlat, BoundsToBeRead.maxlon)
        Dim PointUR As New GMap.NET.PointLatLng(BoundsToBeRead.maxlat, BoundsToBeRead.maxlon)
        Dim PointUL As New GMap.NET.PointLatLng(BoundsToBeRead.maxlat, BoundsToBeRead.minlon)
        Dim lstPoint As New List(Of GMap.NET.PointLatLng)
        lstPoint.Add(PointLL)
        lstPoint.Add(PointLR)
        lstPoint.Add(PointUR)
        lstPoint.Add(PointUL)
        Dim pFrame As New GMap.NET.WindowsForms.GMapPolygon(lstPoint, "Box")
        ' Each polygon gets its own new brush and pen; the disposal loop below frees them on the
        ' next call.
        BrushFrame = New SolidBrush(DrawStyleFrameZoom.AreaAttribute.ForeColor)
        PenFrame = New Pen(DrawStyleFrameZoom.LineAttribute.Color, DrawStyleFrameZoom.LineAttribute.Width)

        pFrame.Fill = BrushFrame
        pFrame.Stroke = PenFrame
        GMAPFrame.Polygons.Add(pFrame)
        If Not _Map Is Nothing Then

            ' One outline per dataset in the map, each with its own extent, so overlapping
            ' downloads show as overlapping boxes.
            For Each oDataset In _Map.MapDatasets.Values
                MaxLatitude = oDataset.Bounds.maxlat
                MinLatitude = oDataset.Bounds.minlat
                MaxLongitude = oDataset.Bounds.maxlon
                MinLongitude = oDataset.Bounds.minlon

                PointLL = New GMap.NET.PointLatLng(MinLatitude, MinLongitude)
                PointLR = New GMap.NET.PointLatLng(MinLatitude, MaxLongitude)
                PointUR = New GMap.NET.PointLatLng(MaxLatitude, MaxLongitude)
                PointUL = New GMap.NET.PointLatLng(MaxLatitude, MinLongitude)
                lstPoint = New List(Of GMap.NET.PointLatLng)
                lstPoint.Add(PointLL)
                lstPoint.Add(PointLR)
                lstPoint.Add(PointUR)
                lstPoint.Add(PointUL)
                pFrame = New GMap.NET.WindowsForms.GMapPolygon(lstPoint, "OSM")
                BrushFrame = New SolidBrush(DrawStyleFrameOSM.AreaAttribute.ForeColor)
                PenFrame = New Pen(DrawStyleFrameOSM.LineAttribute.Color, DrawStyleFrameOSM.LineAttribute.Width)
                pFrame.Fill = BrushFrame
                pFrame.Stroke = PenFrame
                GMAPDatasetFrames.Polygons.Add(pFrame)
            Next
        End If

        ' The highlight is built only when a theme is selected and highlighting is on. Area themes
        ' become polygons, line themes become routes.
        If Not CurrentTheme Is Nothing AndAlso ThemeVisible = True Then
            Dim IdPolygon As Integer = 0
            Dim pTheme As GMap.NET.WindowsForms.GMapPolygon = Nothing
            Dim rTheme As GMap.NET.WindowsForms.GMapRoute = Nothing
            If CurrentTheme.ShapeTypeOfTheme = ThemeShapeType.Area Then
                For Each ar In CurrentTheme.OutlineDrawList(False)
                    Dim lstp As New List(Of GMap.NET.PointLatLng)
                    For Each p In ar
                        ' Outline points hold longitude in X and latitude in Y, hence the swapped
                        ' order.
                        Dim pZ As New GMap.NET.PointLatLng(p.Y, p.X)
                        ' The counter grows per point, not per ring. Example: a first ring of 5
                        ' points gets id "5", and a following ring of 3 points gets "8".
                        IdPolygon += 1
                        lstp.Add(pZ)
                    Next
                    pTheme = New GMap.NET.WindowsForms.GMapPolygon(lstp, IdPolygon.ToString())
                    BrushFrame = New SolidBrush(DrawStyleCurrentTheme.AreaAttribute.ForeColor)
                    PenFrame = New Pen(DrawStyleCurrentTheme.LineAttribute.Color, DrawStyleCurrentTheme.LineAttribute.Width)
                    pTheme.Fill = BrushFrame
                    pTheme.Stroke = PenFrame
                    PenFrame.DashStyle = CurrentTheme.DrawStyle.LineAttribute.DashStyle
                    GMAPTheme.Polygons.Add(pTheme)
                Next
            End If
            If CurrentTheme.ShapeTypeOfTheme = ThemeShapeType.Line Then
                For Each ar In CurrentTheme.OutlineDrawList(False)
                    Dim lstp As New List(Of GMap.NET.PointLatLng)
                    For Each p In ar
                        Dim pZ As New GMap.NET.PointLatLng(p.Y, p.X)
                        IdPolygon += 1
                        lstp.Add(pZ)
                    Next
                    Dim routepoints As IEnumerable(Of GMap.NET.PointLatLng) = lstp.ToArray()
                    rTheme = New GMap.NET.WindowsForms.GMapRoute(routepoints, IdPolygon.ToString())
                    ' Line themes use a fixed pen width of 3 instead of the style's width, with
                    ' the theme's own dash style.
                    PenFrame = New Pen(DrawStyleCurrentTheme.LineAttribute.Color, 3)
                    rTheme.Stroke = PenFrame
                    PenFrame.DashStyle = CurrentTheme.DrawStyle.LineAttribute.DashStyle
                    GMAPTheme.Routes.Add(rTheme)
                Next
            End If
        End If

        GMAPFrame.IsVisibile = FrameMapZoomVisible
        GMAPTheme.IsVisibile = ThemeVisible
        GMAPDatasetFrames.IsVisibile = FrameOSMDataVisible

        For Each oOverlay As GMap.NET.WindowsForms.GMapOverlay In gmapOSMTileMap.Overlays
            ' Only the three overlays built here own their brushes and pens. The map control's own
            ' overlays (ruler, grid, selection) keep theirs, which may be the library's defaults.
            If oOverlay.Id <> "Theme" AndAlso oOverlay.Id <> "FrameHere" AndAlso oOverlay.Id <> "FrameOSM" Then Continue For
            For Each oPolygon As GMap.NET.WindowsForms.GMapPolygon In oOverlay.Polygons
                oPolygon.Fill.Dispose()
                oPolygon.Stroke.Dispose()
            Next
            For Each oRoute As GMap.NET.WindowsForms.GMapRoute In oOverlay.Routes
                oRoute.Stroke.Dispose()
            Next
        Next
        ' Clearing removes every overlay, and the three new ones are added in order Theme,
        ' FrameHere, FrameOSM.
        gmapOSMTileMap.Overlays.Clear()
        gmapOSMTileMap.Overlays.Add(GMAPTheme)
        gmapOSMTileMap.Overlays.Add(GMAPFrame)
        gmapOSMTileMap.Overlays.Add(GMAPDatasetFrames)
        ' Zooming in and back out makes the control redraw with the new overlays. Any exception
        ' from this step is ignored so the refresh still completes.
        Try
            gmapOSMTileMap.Zoom += 1.0
            gmapOSMTileMap.Zoom -= 1.0
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' The three display checkboxes share this handler. All three flags are copied only while a
    ''' theme is selected, and RefreshControls then rebuilds the overlays.
    ''' </summary>
    Private Sub inpchkOSMThemeVisible_CheckedChanged(sender As Object, e As EventArgs) _
        Handles inpchkOSMThemeVisible.CheckedChanged,
                inpchkFrameMapZoomVisible.CheckedChanged,
                inpchkFrameOSMDataVisible.CheckedChanged
        If Not InternalCall Then

            If Not CurrentTheme Is Nothing Then
                ThemeVisible = inpchkOSMThemeVisible.Checked
                FrameMapZoomVisible = inpchkFrameMapZoomVisible.Checked
                FrameOSMDataVisible = inpchkFrameOSMDataVisible.Checked
                RefreshControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a new fill color for the dataset outlines. The chosen color replaces the
    ''' style's ForeColor, and the map is redrawn.
    ''' </summary>
    Private Sub inpbutFrameOSM_Click(sender As Object, e As EventArgs) Handles inpbutFrameOSM.Click
        Dim KEF As New KnownColorEditor(Nothing, "", False)
        KEF.Color = DrawStyleFrameOSM.AreaAttribute.ForeColor
        KEF.ShowDialog()
        DrawStyleFrameOSM.AreaAttribute.ForeColor = KEF.Color
        KEF.Dispose()
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Same as the dataset outline color, but for the fill of the requested-box overlay.
    ''' </summary>
    Private Sub inpbutFrameZoom_Click(sender As Object, e As EventArgs) Handles inpbutFrameZoom.Click
        Dim KEF As New KnownColorEditor(Nothing, "", False)
        KEF.Color = DrawStyleFrameZoom.AreaAttribute.ForeColor
        KEF.ShowDialog()
        DrawStyleFrameZoom.AreaAttribute.ForeColor = KEF.Color
        KEF.Dispose()
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Same pattern, for the fill color of the selected theme's highlight.
    ''' </summary>
    Private Sub inpbutTheme_Click(sender As Object, e As EventArgs) Handles inpbutTheme.Click
        Dim KEF As New KnownColorEditor(Nothing, "", False) With {
            .Color = DrawStyleCurrentTheme.AreaAttribute.ForeColor
        }
        KEF.ShowDialog()
        DrawStyleCurrentTheme.AreaAttribute.ForeColor = KEF.Color
        KEF.Dispose()
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Shows the coordinates under the mouse pointer, converted from control pixels to latitude and
    ''' longitude.
    ''' </summary>
    Private Sub gmapOSMTileMap_MouseMove(sender As Object, e As MouseEventArgs) Handles gmapOSMTileMap.MouseMove
        With e
            Dim p = gmapOSMTileMap.FromLocalToLatLng(.X, .Y)
            ' PadLeft right-aligns the text. For example, "5.12345°" (8
            ' characters) becomes " 5.12345°" at width 9. The decimal separator follows the
            ' current culture.
            inptxtLatitude.Text = (Format(p.Lat, "0.00000") & "°").PadLeft(9)
            inptxtLongitude.Text = (Format(p.Lng, "0.00000") & "°").PadLeft(10)
        End With
    End Sub

    ''' <summary>
    ''' Takes over the area drawn with Shift and left-drag as the new box. An empty SelectedArea,
    ''' meaning nothing was drawn, changes nothing. In the selection rectangle, Top is the northern
    ''' and Bottom the southern latitude, Left the western and Right the eastern longitude, so min
    ''' and max come out ordered.
    ''' </summary>
    Private Sub inpbutMap_Click(sender As Object, e As EventArgs) Handles inpbutMap.Click
        If Not gmapOSMTileMap.SelectedArea.IsEmpty Then
            BoundsToBeRead.minlat = gmapOSMTileMap.SelectedArea.Bottom
            BoundsToBeRead.maxlat = gmapOSMTileMap.SelectedArea.Top
            BoundsToBeRead.minlon = gmapOSMTileMap.SelectedArea.Left
            BoundsToBeRead.maxlon = gmapOSMTileMap.SelectedArea.Right
            UpdateBoundSettings()
            RefreshControls()
        End If
    End Sub

End Class
End Namespace
