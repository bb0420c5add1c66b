Imports System.Drawing.Text
Imports System.IO
Imports Elribex.Foundation.Controls
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Basics
Imports C1.C1Pdf
Imports C1.C1Word
Imports C1.C1Word.FileFormat
Imports C1.C1Word.ShapeLayout
Imports C1.C1Word.Shape
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Input
Imports Elribex.Foundation.GIS
Imports C1.Win.C1SplitContainer
Imports C1.Win.C1FlexViewer.OutlineView
Imports EXIFLibrary
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Controls.COne
Imports System.Threading

Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm

#Region "Dim"
    ''' <summary>
    ''' Set to True by clicking the left status button and cleared again by SetStatusReady.
    ''' Long-running work has to poll this flag itself, because nothing here stops it.
    ''' </summary>
    Public Property ProcessCanceled As Boolean = False
    Dim HDel As String = " - "
    Public Shadows FilenameOfBackgroundImage As String = ""
    Dim QControlsVisible As Boolean = False

    Dim MyHelp As New Dictionary(Of String, String)
    ''' <summary>
    ''' Maps a control name, as returned by CursorTools.GetNameOfControlAtPosition, to the base name
    ''' of its RTF help file. The F1 handling in ProcessCmdKey and HandleHelp look up the same key.
    ''' </summary>
    Dim MyRTFFiles As New Dictionary(Of String, String)
    ''' <summary>
    ''' Built by HandleHelp from RTFFolderForHelp and opened by a double-click on ediHelp. The file
    ''' that is actually loaded into the editor comes from a second path under the executable's
    ''' folder.
    ''' </summary>
    Dim RTFHelpDocumentFilename As String = ""
    ''' <summary>
    ''' Reset before each help file is loaded and set again by ediHelp's DocumentChanged event.
    ''' </summary>
    Dim RTFHelpDocumentChanged As Boolean = False
    Dim RTFFolderForHelp As String = "k:\~me\Programme\ZenviTia\HilfeTexte\"
    Dim CurrentPictureFilename As String = ""
    Dim CurrentFolder As String = ""
    Dim CurrentZenviTiaFolder As String = ""
    Dim CurrentMousePositionOfMouseMove As New Point(0, 0)
    Dim CurrentPicturePosition As New PointF(0, 0)
    Dim HeightOfPictureInBox As Integer = 0
    Dim WidthOfPictureInBox As Integer = 0
    ''' <summary>
    ''' Passed unchanged into the WORD export together with PictureList and WORDFlags.
    ''' </summary>
    Dim PictureScaler As Double = 0
    Dim MouseShift As New Point(0, 0)
    Dim MarkerNames As New List(Of String)
    Dim EventList As New List(Of HiTagEvent)
    Dim LocationList As New List(Of HiTagLocation)
    Dim FindFolder As String = ""
    Dim PictureList As New Dictionary(Of String, HiTag)
    Dim PictureListOfSearch As New Dictionary(Of String, HiTag)
    ''' <summary>
    ''' ColorNames and ColorNamesDE are parallel arrays, and the same index means the same colour.
    ''' For example, index 2 is "LightBlue" in one and "Hellblau" in the other. The colour combos
    ''' show the German names and keep the index in each item's Tag.
    ''' </summary>
    Dim ColorNames() As String = {"DarkBlue", "Blue", "LightBlue", "DarkGreen", "Green", "LightGreen", "DarkRed", "Red", "LightCoral", "DarkGoldenRod", "Yellow", "LightYellow", "Salmon", "White", "Magenta", "Cyan"}
    Dim ColorNamesDE() As String = {"Dunkelblau", "Blau", "Hellblau", "Dunkelgrün", "Grün", "Hellgrün", "Dunkelrot", "Rot", "Hellrot", "Dunkelgelb", "Gelb", "Hellgelb", "Lachs", "Weiß", "Magenta", "Cyan"}
    ''' <summary>
    ''' Switched off briefly while the picture is copied to the clipboard, so the exported image has
    ''' no highlight.
    ''' </summary>
    Dim HighlightMarker As Boolean = True
    Dim ZenviTiaFolderDocuments As String = ""
    Dim ZenviTiaSettings As ZenviTiaSetting = New ZenviTiaSetting
    Dim WORDFlags As WORDElementFlag = New WORDElementFlag
    Dim Settingsform As New ZenviTiaSetting
    ''' <summary>
    ''' Keys 0 to 7, filled in the Load handler with one small drag button each.
    ''' </summary>
    Dim Q As New Dictionary(Of Integer, C1.Win.C1Input.C1Button)
    Dim PanelInConMain() As C1.Win.C1SplitContainer.C1SplitterPanel = {}
    Dim PanelLeftInTheme() As C1.Win.C1SplitContainer.C1SplitterPanel = {}
    Dim HiTagLabelsShow As Boolean = True
    Dim HiTagSymbolsShow As Boolean = True
    Dim RestoreFileDateToHistoric As Boolean = False
    ''' <summary>
    ''' Starts as True, so change handlers fired by InitializeComponent return early. The
    ''' constructor then clears it. Load sets it True again while it fills controls, and clears it
    ''' at the end so that user actions take effect.
    ''' </summary>
    Dim InternalCall As Boolean = True
    Dim RestoreWindowsSizeFromPreviusRun As Boolean = False
#End Region

#Region "Form Handling"
    Public Sub New()
        InitializeComponent()
        InternalCall = False
    End Sub

    Private Sub PictureMarker_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The splash is shown and DoEvents lets it paint before the one-second pause. The splash
        ' is closed and released once the folder, map and status are ready.
        Splash = ZenviTiaSplashScreen
        Splash.Show()
        Application.DoEvents()
        Thread.Sleep(1000)
        ' Paired with ResumePainting at the end of Load, so the form is not repainted during the
        ' many layout changes in between.
        SuspendPainting()
        InternalCall = True
        conMain.Dock = DockStyle.Fill
        conMain.Visible = True
        conInfomation.Dock = DockStyle.Fill
        conInfomation.Visible = True
        conHelp.Dock = DockStyle.Fill
        conHelp.Visible = False
        grdSearch.Dock = DockStyle.Fill
        ribchkBMP.Checked = True
        ribchkPNG.Checked = True
        ribchkJPG.Checked = True
        ribchkIncludeSubDirs.Checked = True
        ribchkMap.Checked = False

        'Alle Pictures sichtbar machen
        conHelp.Visible = True
        conMain.Visible = True
        grdSearch.Visible = True

        ' die Buttons Q0 - Q7 einrichten
        Dim IQ As Integer
        ' Creates eight hidden 8x8 red buttons named butQ0 to butQ7 as children of picPicture.
        ' They share the DraggingMouseDown handler and are stored in Q under their index.
        For IQ = 0 To 7
            Dim Q1 As New C1.Win.C1Input.C1Button
            Q1.Size = New Size(8, 8)
            Q1.Location = New Point(0, 0)
            Q1.Text = ""
            Q1.Name = "butQ" & IQ.ToString
            Q1.Visible = False
            Q1.BackColor = Color.Red
            Q1.ForeColor = Color.White
            AddHandler Q1.MouseDown, AddressOf DraggingMouseDown
            Q.Add(IQ, Q1)
            picPicture.Controls.Add(Q1)
        Next

        With panQRect
            .Size = New Size(8, 8)
            .Location = New Point(100, 200)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .AllowDrop = False
            .Visible = True
            .Enabled = True
            .AllowDrop = True
            .BorderStyle = BorderStyle.FixedSingle
        End With
        ' Drag-over and drop on panQRect go to the same handlers as picPicture, so dropping onto
        ' the rectangle acts like dropping onto the picture.
        AddHandler panQRect.MouseDown, AddressOf DraggingMouseDown
        AddHandler panQRect.DragOver, AddressOf picPicture_DragOver
        AddHandler panQRect.DragDrop, AddressOf picPictureDragdrop

        ' The picture list grid starts with no rows and no columns. The folder loaded later in
        ' Load fills it.
        With grdPictureList
            .Clear()
            .Rows.Count = 0
            .Cols.Count = 0
        End With

        picPicture.AllowDrop = True
        AddHandler picPicture.DragDrop, AddressOf picPictureDragdrop

        InputPanelTools.FillComboBoxWithAvailableFontFamilies(Me.inpcmbFontFamily, "")

        Dim bmp As Bitmap = My.Resources.fomaicoans_24
        Me.Icon = Icon.FromHandle(bmp.GetHicon())
        Me.Icon = My.Resources.ZenviTia32x32

        Me.Text = "ZenviTia"

        Dim II As Integer
        ' Each item's Tag holds its index into ColorNamesDE. The same index selects the matching
        ' entry in ColorNames.
        With inpcmbColor
            .Items.Clear()
            .DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
            For II = 0 To ColorNamesDE.Count - 1
                Dim item = ColorNamesDE(II)
                Dim Index = .Items.AddText(item)
                .Items(Index).Tag = II
            Next
            .SelectedIndex = 0
        End With


        ' markerfontcolor
        With ribcmbMarkerFontColor
            .Items.Clear()
            .DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
            For II = 0 To ColorNamesDE.Count - 1
                Dim item = ColorNamesDE(II)
                ' RefreshControls reads this Tag back and uses it as an index into ColorNames, so
                ' the item order must follow ColorNamesDE.
                .Items.Add(item).Tag = II
            Next
            .SelectedIndex = 0
        End With

        suplblHelp.Text = GetHelpText()
        ' The folder from the settings is loaded before the panels are laid out, while
        ' InternalCall is still True.
        NewFolder(My.MySettings.Default.PictureMarkerFolder)
        RefreshStatus()
        PrepareSearchGrid()
        WORDFlags.TitleString = My.MySettings.Default.WORDHeaderTitle
        InternalCall = True
        PanelInConMain = {panMarker, panLocation, panPicture, panPictureList, panEXIFInformationen, panSearch, panHelpOfConMain, panNotes, panEvent}
        PanelLeftInTheme = {panEventList, panEXIFInformationen, panLocationList, panListOfAllPictures, panListOfCurrentPicture}
        ' At start every main panel is hidden except the picture and the picture list.
        For Each G In PanelInConMain
            Select Case True
                Case G Is panPictureList, G Is panPicture
                Case Else
                    G.Hide()
            End Select
        Next

        ' Every panel in PanelInConMain needs an entry here. RefreshPanelView looks up BoxOfPanel
        ' for each of them, and a missing key would throw.
        BoxOfPanel = New Dictionary(Of C1.Win.C1SplitContainer.C1SplitterPanel, C1.Win.C1Ribbon.RibbonCheckBox)
        BoxOfPanel.Add(panMarker, ribchkCurrentmarker)
        BoxOfPanel.Add(panLocation, ribchkLocation)
        BoxOfPanel.Add(panPicture, ribchkPicture)
        BoxOfPanel.Add(panPictureList, ribchkPictureList)
        BoxOfPanel.Add(panEXIFInformationen, ribchkExifInformation)
        BoxOfPanel.Add(panSearch, ribchkSearch)
        BoxOfPanel.Add(panHelpOfConMain, ribchkHelp)
        BoxOfPanel.Add(panNotes, ribchkNotes)
        BoxOfPanel.Add(panEvent, ribchkEvent)

        ' The left theme panels get a fixed width of 200 px and cannot be resized. The next lines
        ' narrow the two picture lists to 150 px.
        For Each G In PanelLeftInTheme
            G.Resizable = False
            G.KeepRelativeSize = False
            G.MinWidth = 200
            G.Width = 200
            G.SizeRatio = 1

        Next
        Dim w As Integer
        w = 150

        panListOfAllPictures.MinWidth = w
        panListOfCurrentPicture.MinWidth = w
        panListOfCurrentPicture.Width = w
        panListOfAllPictures.Width = w

        ' Fixed widths: notes 350 px, picture list 250 px, help 300 px, and 600 px with SizeRatio
        ' 1 for every other main panel.
        For Each G In PanelInConMain
            Select Case True
                Case G Is panNotes
                    G.Resizable = False
                    G.KeepRelativeSize = False
                    G.MinWidth = 350
                    G.Width = 350
                Case G Is panPictureList
                    G.Resizable = False
                    G.KeepRelativeSize = False
                    G.MinWidth = 250
                    G.Width = 250
                Case G Is panHelpOfConMain
                    G.Resizable = False
                    G.KeepRelativeSize = False
                    G.MinWidth = 300
                    G.Width = 300
                Case Else
                    G.Resizable = False
                    G.KeepRelativeSize = False
                    G.MinWidth = 600
                    G.Width = 600
                    G.SizeRatio = 1

            End Select
        Next
        ' The checkboxes are set to match the panels while InternalCall is True, so their
        ' CheckedChanged handler returns early and does not apply the layout a second time.
        ribchkCurrentmarker.Checked = panMarker.Visible
        ribchkLocation.Checked = panLocation.Visible
        ribchkPicture.Checked = panPicture.Visible
        ribchkPictureList.Checked = panPictureList.Visible
        ribchkExifInformation.Checked = panEXIFInformationen.Visible
        ribchkSearch.Checked = panSearch.Visible
        ribchkHelp.Checked = panHelpOfConMain.Visible
        ribchkNotes.Checked = panNotes.Visible
        ribchkEvent.Checked = panEvent.Visible

        suplblDeepHelp.Font = New Font("Arial", 12)
        panHelpOfConMain.ShowCloseButton = True

        suplblDeepHelp.Margin = New Padding(10, 10, 10, 10)
        suplblDeepHelp.Padding = New Padding(10, 10, 10, 10)
        suplblDeepHelp.BackColor = Color.White


        ' Four map providers are offered. Index 0 is selected, and the map is drawn once with it.
        With ribcmbLocationMapSelect.Items
            .Clear()
            ribcmbLocationMapSelect.Items.Add("Google Maps")
            ribcmbLocationMapSelect.Items.Add("Bing Maps Satellitenaufnahme")
            ribcmbLocationMapSelect.Items.Add("Bing Maps")
            ribcmbLocationMapSelect.Items.Add("OpenStreetMap")
        End With
        ribcmbLocationMapSelect.SelectedIndex = 0
        Call RefreshMap()
        ' From here on, ribbon and control events take effect. This is why the tab selection below
        ' fires the panel layout.
        InternalCall = False
        FindFolder = My.MySettings.Default.SearchFolder

        ' A ZenviTia folder under the user's Documents folder is created if it does not exist yet.
        ZenviTiaFolderDocuments = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "ZenviTia")
        If Directory.Exists(ZenviTiaFolderDocuments) = False Then
            Directory.CreateDirectory(ZenviTiaFolderDocuments)
        End If

        RefreshHistoryFolders()

        SetStatusReady()
        Splash.Hide()
        Splash.Close()
        Splash = Nothing

        SetTooltips()
        SetIcons()

        RibbonTools.setRibbongroupMembersFeatures(ribgrpPicture, Boolean3.Undefined, Boolean3.Undefined)
        RibbonTools.setRibbongroupMembersFeatures(ribgrpView, Boolean3.Undefined, Boolean3.Undefined)

        ribtogPictureVisible.Visible = True
        ribtogPictureVisible.Enabled = True
        ribbutShowImageExtern.Visible = True
        SetVisualStyle("", False, True)
        ribbutReloadPicture.Visible = True

        ' The quick access toolbar is shown below the ribbon and holds the picture toggle, save
        ' and reload.
        C1Ribbon1.Qat.Visible = True
        C1Ribbon1.Qat.BelowRibbon = True

        C1Ribbon1.Qat.Items.Add(ribtogPictureVisible)

        C1Ribbon1.Qat.Items.Add(ribbutStartSavePicture)
        C1Ribbon1.Qat.Items.Add(ribbutReloadPicture)

        ' KeyPreview lets the form's key events see keystrokes before the focused control does.
        Me.KeyPreview = True
        ' Dirty is cleared after all the setup, so the picture shown at start counts as unchanged.
        If CurrentPicture IsNot Nothing Then CurrentPicture.Dirty = False

        ' Selecting ribtabVenue and then tabStart makes sure SelectedTabChanged fires at least
        ' once for tabStart. RefreshPanelView then shows the picture, picture list and notes
        ' panels.
        C1Ribbon1.SelectedTab = ribtabVenue
        C1Ribbon1.SelectedTab = tabStart
        Show()
        ResumePainting()

    End Sub

    ''' <summary>
    ''' One handler serves all ten panel checkboxes. It returns while InternalCall is True, so
    ''' checkbox changes made by RefreshPanelView or Load do not re-run the layout. The picture
    ''' toggle is kept in step with ribchkPicture.
    ''' </summary>
    Private Sub ribchkPictureList_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkPictureList.CheckedChanged, ribchkLocation.CheckedChanged,
ribchkCurrentmarker.CheckedChanged, ribchkPicture.CheckedChanged, ribchkMap.CheckedChanged, ribchkExifInformation.CheckedChanged, ribchkSearch.CheckedChanged, ribchkHelp.CheckedChanged, ribchkEvent.CheckedChanged, ribchkNotes.CheckedChanged
        If InternalCall Then Exit Sub

        ribtogPictureVisible.Pressed = ribchkPicture.Checked
        HandlePanelVisibleChanged()
    End Sub

    ''' <summary>
    ''' This is the reverse of the checkbox handler: the toggle's state is copied to ribchkPicture,
    ''' and the panels are then updated.
    ''' </summary>
    Private Sub ribtogPictureVisible_Click(sender As Object, e As EventArgs) Handles ribtogPictureVisible.Click
        If InternalCall Then Exit Sub

        ribchkPicture.Checked = ribtogPictureVisible.Pressed
        HandlePanelVisibleChanged()
    End Sub

    ''' <summary>
    ''' After the main panels are hidden, End ends the process at once, without any further form or
    ''' application events.
    ''' </summary>
    Private Sub PictureMarker_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        For Each G In PanelInConMain
            G.Visible = False
        Next
        Me.Hide()
        End
    End Sub

    Private Sub ribbutInfo_Click(sender As Object, e As EventArgs) Handles ribbutInfo.Click
        Dim AboutBox As New ZenviTiaSplashScreen
        AboutBox.ShowOK()
        AboutBox.ShowDialog()
    End Sub

    Private Sub ribbutAbout_Click(sender As Object, e As EventArgs)
        Dim AboutBox As New ZenviTiaSplashScreen
        AboutBox.ShowOK()
        AboutBox.ShowDialog()

    End Sub

    ''' <summary>
    ''' Close raises Closed, whose handler then ends the process.
    ''' </summary>
    Private Sub ribbutClose_Click(sender As Object, e As EventArgs) Handles ribbutClose.Click
        For Each G In PanelInConMain
            G.Visible = False
        Next
        Me.Hide()
        Close()

    End Sub

    ''' <summary>
    ''' The first-use dialog is shown modally only while the setting RepetitiveStartOfShoMa is
    ''' False.
    ''' </summary>
    Private Sub PictureMarker_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If My.MySettings.Default.RepetitiveStartOfShoMa = False Then
            Dim AboutBox = New FirstUseZenviTia
            FirstUseZenviTia.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' F1 shows context help for the control under the mouse cursor, not for the focused control.
    ''' F1 is always reported as handled, even when there is no help entry, so it never reaches the
    ''' controls. All other keys go to ProcessSpecialKeys.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As Message, KeyData As Keys) As Boolean
        Dim Result As Boolean
        Dim tN As String = ""
        Dim noSPK As Boolean = False
        If KeyData = Keys.F1 Then
            noSPK = True
            tN = CursorTools.GetNameOfControlAtPosition(Me, Cursor.Position, Nothing)
            Application.DoEvents()
            ' ediHelp.Tag holds the name of the control whose help is shown. Pressing F1 again
            ' over the same control closes the help panel instead of reloading it.
            If CStr(ediHelp.Tag) = tN AndAlso panHelpOfConMain.Visible = True Then
                panHelpOfConMain.Visible = False
                ediHelp.Tag = Nothing
            Else
                If MyRTFFiles.ContainsKey(tN) = True Then
                    HandleHelp(tN)
                End If
            End If
        End If
        If Not noSPK Then
            Result = ProcessSpecialKeys(Message, KeyData)
        Else
            Result = True
        End If
        Return Result
    End Function
#End Region

#Region "HELP"

    Private Sub panHelpOfConMain_CloseButtonClick(sender As Object, e As EventArgs) Handles panHelpOfConMain.CloseButtonClick
        panHelpOfConMain.Visible = False
    End Sub

    Private Sub ribbutHelp_Click(sender As Object, e As EventArgs) Handles ribbutHelp.Click
        ControlTools.OpenDocument("ZenviTia Doc.pdf")
    End Sub

    ''' <summary>
    ''' Shows the help panel for a control name from MyRTFFiles. Names without an entry leave the
    ''' panel unchanged.
    ''' </summary>
    Private Sub HandleHelp(Text As String)
        'Wir wandeln hier vom Textnamen in den Namen der zugehörigen Datei
        If MyRTFFiles.Keys.Contains(Text) Then
            panHelpOfConMain.Visible = True
            suplblDeepHelp.Visible = False
            ediHelp.Dock = DockStyle.Fill
            ediHelp.Tag = Text
            ediHelp.BackColor = Color.FromArgb(255, 255, 235)
            panHelpOfConMain.HeaderBackColor = Color.FromArgb(255, 255, 235)

            ' Two paths are built from the same base name. For a base name "abc", the file loaded
            ' is "abc.rtf" in the HilfeTexte folder next to the executable. The fixed-folder path
            ' is stored only for the double-click.
            RTFHelpDocumentFilename = System.IO.Path.Combine(RTFFolderForHelp, MyRTFFiles(Text)) & ".rtf"
            Dim RTFHelpDocumentFilename1 As String
            RTFHelpDocumentFilename1 = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "HilfeTexte", MyRTFFiles(Text)) & ".rtf"

            If Strings.Left(RTFHelpDocumentFilename, 6) <> "HelpOn" Then
                Try
                    RTFHelpDocumentChanged = False
                    ' A missing file leaves the previous help text in the editor. Errors while
                    ' loading are reported in a message box, not raised.
                    If System.IO.File.Exists(RTFHelpDocumentFilename1) = True Then
                        ediHelp.LoadRtf(RTFHelpDocumentFilename1)
                    End If
                Catch ex As Exception
                    MSGBox("Die Datei ist nicht vorhanden oder zur Zeit von einem anderen Prozess gesperrt.", vbInformation, Nothing, "", "")

                End Try
            End If
        End If
    End Sub

    Private Sub ediHelp_DoubleClick(sender As Object, e As EventArgs) Handles ediHelp.DoubleClick
        ' Opens the fixed-folder copy of the help file with the program associated with its
        ' extension.
        System.Diagnostics.Process.Start(RTFHelpDocumentFilename)
    End Sub

    Private Sub ediHelp_DocumentChanged(sender As Object, e As EventArgs) Handles ediHelp.DocumentChanged
        RTFHelpDocumentChanged = True
    End Sub
#End Region


End Class
