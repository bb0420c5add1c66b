' Builds a start page: a header banner, a panel of fixed help and contact links, and a panel of
' caller-supplied actions and recent files, with an embedded browser that opens web links in
' place. The Show properties, AddAction and AddFile fill three label dictionaries and the header
' label. DoLayout then moves those labels into their panels, stacks them vertically and wires each
' label's DoLink event to LabelClicked. LabelClicked either raises ActionClick for the host or
' navigates the browser. Layout through RefreshControls stays switched off until the Shown handler
' sets IAmShown; after that, every panel resize lays the page out again.
Imports System.Windows
Imports C1.Win.C1Themes
Imports Elribex.Foundation.Drawing
Imports C1.Win.C1SuperTooltip
Public Class StartUpCCPrograms
    ''' <summary>
    ''' CaptionHeight and WebLinkHeight are the fixed heights given to caption and link labels, and
    ''' EntryGap is the vertical space DoLayout leaves after each label.
    ''' </summary>
    Private Const ActionHeight As Integer = 30
    Private Const CaptionHeight As Integer = 30
    Private Const WebLinkHeight As Integer = 40
    Private Const EndPTag As String = "</p>"
    Private Const EntryGap As Integer = 5
    Private Const CMDButtonGap As Integer = 40

#Region "Members"
    Private _ShowHeader As Boolean = True
    Private _ShowElribexLink As Boolean = True
    Private _ShowSupportLink As Boolean = True
    Private _ShowPyramideLink As Boolean = True
    Private _ShowBreakingNewsWinLarm As Boolean = True

    Private _ShowActionList As Boolean = True
    Private _ShowFileList As Boolean = True

    ''' <summary>
    ''' Gate for RefreshControls: it stays False until the Shown handler runs, so resize events
    ''' raised while the form is being built do not lay out labels.
    ''' </summary>
    Private IAmShown As Boolean = False
    ''' <summary>
    ''' Each dictionary is keyed by its Count at the moment of insertion, so keys run 0, 1, 2… with
    ''' no gaps. Only StandardLabels is ever cleared; action and file entries accumulate for the
    ''' life of the form.
    ''' </summary>
    Private ActionLabels As Generic.Dictionary(Of Integer, HtmlLabel)
    Private FileLabels As Generic.Dictionary(Of Integer, HtmlLabel)
    Private StandardLabels As Generic.Dictionary(Of Integer, HtmlLabel)

    ''' <summary>
    ''' Replaced by a new label each time PrepareStandardLabels runs with _ShowHeader set; otherwise
    ''' the existing one is kept and DoLayout only hides it.
    ''' </summary>
    Private Header As New HtmlLabel
    ''' <summary>
    ''' Inserted into the inline HTML styles when labels are built, so a label keeps whatever value
    ''' these fields held when it was created.
    ''' </summary>
    Private FontColor As String = ""
    Private LinkColor As String = ""
    Private HeadColor As String = ""
    Private HeadBackColor As String = ""

#End Region

#Region "Ereignisse"
    ''' <summary>
    ''' Command carries the label's Link: the Action delegate passed to AddAction for action
    ''' entries, or the link value for LocalFile entries.
    ''' </summary>
    Public Event ActionClick(ByVal LinkType As IntroControlLinkType, ByVal Command As Object)
    Public Event NewTheme(ByVal ThemeName As String)
    ''' <summary>
    ''' Added to panUser and kept hidden until a web link is clicked. DoLayout re-adds it after
    ''' clearing the panel, so it survives every relayout.
    ''' </summary>
    Private WithEvents Browser As New WebBrowser()
#End Region
#Region "Construction"
    ''' <summary>
    ''' OwnWindow chooses between a standalone window with control box and icon, and a non-top-level
    ''' form that can be hosted inside another control.
    ''' </summary>
    Public Sub New(Optional ByVal OwnWindow As Boolean = True)

        InitializeComponent()


        Me.TopLevel = OwnWindow
        Me.ControlBox = OwnWindow
        Me.ShowIcon = OwnWindow
        Initialize()
    End Sub
    ''' <summary>
    ''' Creates the two nested split containers. conStartUp splits panHeader from panStart, and
    ''' panStart holds conMain, which splits panStandard from panUser. The designer-style values set
    ''' first are then overridden by the With blocks further down, for example header height 200 and
    ''' panStandard width 500.
    ''' </summary>
    Private Sub Initialize()
        Me.conStartUp = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.panHeader = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.panStart = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.panStandard = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.panUser = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.cmdSelectTheme = New C1.Win.C1Input.C1Button
        Me.cmdShowStartList = New C1.Win.C1Input.C1Button
        Me.cmdApplicationInfo = New C1.Win.C1Input.C1Button
        ' BeginInit and SuspendLayout batch the property changes below; the matching EndInit and
        ' ResumeLayout calls come before the buttons are configured.
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conStartUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conStartUp.SuspendLayout()
        Me.panStart.SuspendLayout()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'conStartUp
        '
        Me.conStartUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conStartUp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conStartUp.CollapsingAreaColor = System.Drawing.Color.White
        Me.conStartUp.CollapsingCueColor = System.Drawing.Color.Black
        Me.conStartUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conStartUp.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conStartUp.ForeColor = System.Drawing.Color.Black
        Me.conStartUp.HeaderForeColor = System.Drawing.Color.Black
        Me.conStartUp.HeaderLineWidth = 1
        Me.conStartUp.Location = New System.Drawing.Point(0, 0)
        Me.conStartUp.Name = "conStartUp"
        Me.conStartUp.Panels.Add(Me.panHeader)
        Me.conStartUp.Panels.Add(Me.panStart)
        Me.conStartUp.Size = New System.Drawing.Size(732, 586)
        Me.conStartUp.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conStartUp.SplitterMovingColor = System.Drawing.Color.Black
        Me.conStartUp.TabIndex = 10
        Me.ThemeController.SetTheme(Me.conStartUp, "(default)")
        Me.conStartUp.UseParentVisualStyle = False
        '
        'panHeader
        '
        Me.panHeader.Height = 177
        Me.panHeader.Location = New System.Drawing.Point(0, 21)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(732, 156)
        Me.panHeader.SizeRatio = 30.481R
        Me.panHeader.TabIndex = 0
        Me.panHeader.Text = "Panel 1"
        '
        'panStart
        '
        Me.panStart.Controls.Add(Me.conMain)
        Me.panStart.Height = 405
        Me.panStart.Location = New System.Drawing.Point(0, 202)
        Me.panStart.Name = "panStart"
        Me.panStart.Size = New System.Drawing.Size(732, 384)
        Me.panStart.TabIndex = 1
        Me.panStart.Text = "Panel 2"
        '
        'conMain
        '
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conMain.BorderColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.White
        Me.conMain.CollapsingCueColor = System.Drawing.Color.Black
        Me.conMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panStandard)
        Me.conMain.Panels.Add(Me.panUser)
        Me.conMain.Size = New System.Drawing.Size(732, 384)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 9
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panStandard
        '
        Me.panStandard.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.panStandard.Height = 384
        Me.panStandard.Location = New System.Drawing.Point(368, 21)
        Me.panStandard.Name = "panStandard"
        Me.panStandard.Size = New System.Drawing.Size(364, 363)
        Me.panStandard.TabIndex = 1
        Me.panStandard.Text = "Panel 2"
        Me.panStandard.Width = 364
        '
        'panUser
        '
        Me.panUser.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.panUser.Height = 384
        Me.panUser.Location = New System.Drawing.Point(0, 21)
        Me.panUser.Name = "panUser"
        Me.panUser.Size = New System.Drawing.Size(364, 363)
        Me.panUser.SizeRatio = 35.878R
        Me.panUser.TabIndex = 0
        Me.panUser.Text = "Panel 1"
        Me.panUser.Width = 364
        '
        'StartUpCCPrograms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(732, 586)
        Me.Controls.Add(Me.conStartUp)
        Me.Name = "StartUpCCPrograms"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conStartUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conStartUp.ResumeLayout(False)
        Me.panStart.ResumeLayout(False)
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.ResumeLayout(False)

        ' Stays True through the rest of construction until the Shown handler sets it back to
        ' False.
        InternalCall = True
        '
        'cmdShowStartList
        '
        With cmdShowStartList
            ' The three buttons sit in a row at x 0, 110 and 220: each is 100 wide with a 10-pixel
            ' gap. They are placed in panStandard only by DoLayout, and the standard labels start
            ' at y 40 so they clear the 32-pixel buttons.
            .Location = New System.Drawing.Point(0, 0)
            .Size = New System.Drawing.Size(100, 32)
            .Name = "cmdShowStartList"
            .Visible = True
            .Text = "Aufgaben anzeigen"
            .BringToFront()
        End With
        '
        'cmdSelectTheme
        '
        With cmdSelectTheme
            .Location = New System.Drawing.Point(110, 0)
            .Size = New System.Drawing.Size(100, 32)
            .Visible = True
            .BringToFront()
            .Text = "Design auswählen"
        End With
        '
        'cmdApplicationInfo
        '
        With cmdApplicationInfo
            .Location = New System.Drawing.Point(220, 0)
            .Size = New System.Drawing.Size(100, 32)
            .Visible = True
            .BringToFront()
            .Text = Application.ProductName & " Informationen"
        End With

        ActionLabels = New Generic.Dictionary(Of Integer, HtmlLabel)
        FileLabels = New Generic.Dictionary(Of Integer, HtmlLabel)
        StandardLabels = New Generic.Dictionary(Of Integer, HtmlLabel)

        ' A value of 0 is FormBorderStyle.None, so the form shows no border or caption bar of its
        ' own.
        Me.FormBorderStyle = 0
        With conMain
            .Dock = DockStyle.Fill
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

            .SplitterWidth = 3
            .Text = ""
        End With
        With panStandard
            .MinWidth = 500
            .Width = 500
            .KeepRelativeSize = False
            .Text = ""
        End With
        With panHeader
            .MinHeight = 200
            .Height = 200
            .KeepRelativeSize = False
            .Padding = New Windows.Forms.Padding(0)

            .Text = ""
        End With
        With panUser
            .KeepRelativeSize = False
            .Text = ""
            ' The browser is added here only so it exists before the first layout; DoLayout clears
            ' and re-adds it.
            .Controls.Add(Browser)
            .Width = 200
            .MinWidth = 200
        End With

        With panStart
            .Text = ""
            .MinWidth = 200
            .Width = 200
            .KeepRelativeSize = False
            .Padding = New Windows.Forms.Padding(0)
        End With
        With conStartUp
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            .SplitterWidth = 0
            .Dock = DockStyle.Fill
            .Text = ""
        End With
        With Browser
            .Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the header label and the standard link labels from the current flags. Each enabled
    ''' flag adds a pair of labels: a caption label 30 high with no link, then a WebURL link label
    ''' 40 high. The pairs are added in this order: Pyramide, support, Elribex, WinLarm. With all
    ''' four flags on there are 8 labels. DoLayout then places them at y 40, 75, 120, 155, 200, 235,
    ''' 280 and 315.
    ''' </summary>
    Private Sub PrepareStandardLabels()

        Dim s As String = "<p style='color:" & FontColor & ";font-size:14px;padding-left:5px;padding-top:10px;'>"
        Dim l As String = "<p style='color:" & LinkColor & ";margin-left:5px;font-Size:14px;padding-left: 20px;padding-right:5px;text-decoration:underline;font-style: italic;padding-top:5px;padding-bottom:5px;border-left:2px solid #2E406B;'>"
        Dim Info As String = ""
        If _ShowHeader Then
            Dim h As String = "<p Style='padding:10px;margin:0;background-color:" + HeadBackColor + "; Color:" + HeadColor + "; font-size:36pt;'>"

            ' Disposes the previous header before replacing it, so repeated property changes do
            ' not pile up label controls.
            Header.Dispose()
            Header = New HtmlLabel
            Header.LinkType = IntroControlLinkType.None
            Header.Text = h & Application.ProductName & " Startseite</p>"
            Header.Dock = DockStyle.Fill
        End If

        ' The old labels are disposed here while they are still children of panStandard; the next
        ' DoLayout removes their handlers and clears the panel.
        For Each OldLabel As HtmlLabel In StandardLabels.Values
            OldLabel.Dispose()
        Next
        StandardLabels.Clear()
        If _ShowPyramideLink Then


            Dim Entry As New HtmlLabel

            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & "<span style='font-weight:800;'>Pyramide</span>" &
                " Unser Hilfesystem für Sie " & EndPTag
            Entry.Height = CaptionHeight

            ' Using the current Count as the key keeps keys consecutive in the order the labels
            ' were added.
            StandardLabels.Add(StandardLabels.Count, Entry)

            ' Several link values end with a trailing space; LabelClicked trims the link before
            ' navigating.
            Info = "http://helpdesk.example "

            Entry = New HtmlLabel
            Entry.LinkType = IntroControlLinkType.WebURL
            Entry.Link = Info
            Entry.Text = l & Info & EndPTag
            Entry.Height = WebLinkHeight

            StandardLabels.Add(StandardLabels.Count, Entry)


        End If

        If _ShowSupportLink Then
            Info = "Kontakt "

            Dim Entry As New HtmlLabel

            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & Info & EndPTag
            Entry.Link = Nothing
            Entry.Height = CaptionHeight
            StandardLabels.Add(StandardLabels.Count, Entry)

            Info = "support@vendor.example "

            Entry = New HtmlLabel

            ' The link gets the mailto scheme while the visible text shows only the address.
            ' Because the label type is WebURL, clicking it is passed to the embedded browser's
            ' Navigate.
            Entry.Link = "mailto:" & Info
            Entry.LinkType = IntroControlLinkType.WebURL
            Entry.Text = l & Info & EndPTag
            Entry.Height = WebLinkHeight
            StandardLabels.Add(StandardLabels.Count, Entry)
        End If

        If _ShowElribexLink Then

            Info = "Besuchen Sie die Website der Beispiel GmbH "

            Dim Entry As New HtmlLabel
            Entry.Link = Nothing

            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & Info & EndPTag
            Entry.Height = CaptionHeight

            StandardLabels.Add(StandardLabels.Count, Entry)

            Info = "http://www.vendor.example"

            Entry = New HtmlLabel
            Entry.Link = Info
            Entry.LinkType = IntroControlLinkType.WebURL
            Entry.Text = l & Info & EndPTag
            Entry.Height = WebLinkHeight

            StandardLabels.Add(StandardLabels.Count, Entry)
        End If

        If _ShowBreakingNewsWinLarm Then

            Info = "Besuchen Sie die Website von WinLarm"

            Dim Entry As New HtmlLabel
            Entry.Link = Nothing

            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & Info & EndPTag
            Entry.Height = CaptionHeight

            StandardLabels.Add(StandardLabels.Count, Entry)

            Info = "http://www.product.example "

            Entry = New HtmlLabel
            Entry.Link = Info
            Entry.LinkType = IntroControlLinkType.WebURL
            Entry.Text = l & Info & EndPTag
            Entry.Height = WebLinkHeight

            StandardLabels.Add(StandardLabels.Count, Entry)
        End If


    End Sub

    ''' <summary>
    ''' Each setter for the header and the four standard links rebuilds the standard labels and then
    ''' refreshes. Before the form is shown the refresh does nothing, and the Shown handler rebuilds
    ''' the labels from the final flag values.
    ''' </summary>
    Public Property ShowHeader As Boolean
        Get
            Return _ShowHeader
        End Get
        Set(value As Boolean)
            _ShowHeader = value
            PrepareStandardLabels()
            RefreshControls()
        End Set
    End Property
    Public Property ShowElribexLink As Boolean
        Get
            Return _ShowElribexLink
        End Get
        Set(value As Boolean)
            _ShowElribexLink = value
            PrepareStandardLabels()
            RefreshControls()
        End Set
    End Property
    Public Property ShowPyramideLink As Boolean
        Get
            Return _ShowPyramideLink
        End Get
        Set(value As Boolean)
            _ShowPyramideLink = value
            PrepareStandardLabels()
            RefreshControls()
        End Set
    End Property
    Public Property ShowSupportLink As Boolean
        Get
            Return _ShowSupportLink
        End Get
        Set(value As Boolean)
            _ShowSupportLink = value
            PrepareStandardLabels()
            RefreshControls()
        End Set
    End Property
    ''' <summary>
    ''' The file and action lists are not rebuilt by the flag. RefreshStatus only shows panUser if
    ''' at least one of the file, action or header flags is set.
    ''' </summary>
    Public Property ShowFileList As Boolean
        Get
            Return _ShowFileList
        End Get
        Set(value As Boolean)
            _ShowFileList = value
            RefreshControls()
        End Set
    End Property
    Public Property ShowActionList As Boolean
        Get
            Return _ShowActionList
        End Get
        Set(value As Boolean)
            _ShowActionList = value
            RefreshControls()
        End Set
    End Property

    Public Property ShowBreakingNewsWinLarm As Boolean
        Get
            Return _ShowBreakingNewsWinLarm
        End Get
        Set(value As Boolean)
            _ShowBreakingNewsWinLarm = value
            PrepareStandardLabels()
            RefreshControls()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The first call also inserts a heading label 35 high at key 0; every call then adds one
    ''' auto-sized link whose Link is the delegate. A click raises ActionClick with that delegate,
    ''' and the form never calls it itself. Pass NoLayoutCall as True to add many entries and lay
    ''' out once at the end. DoLayout is called directly here, not through RefreshControls, so it
    ''' runs even before the form is shown.
    ''' </summary>
    Public Sub AddAction(ByVal Action As System.Action, ByVal Caption As String, Optional ByVal NoLayoutCall As Boolean = False)
        Dim Info As String = ""
        Dim a As String = "<p style='font-size:14px;color:green;padding-left:15px;'>"
        ' Resets the shared LinkColor field, so labels built later by PrepareStandardLabels or
        ' AddFile also get an empty colour value.
        LinkColor = ""
        Dim Entry As HtmlLabel

        If ActionLabels.Count = 0 Then

            Dim s As String = "<p style='color:" & LinkColor & ";font-size:20px;padding-left:5px;padding-top:10px;'>"
            Info = "Was möchten Sie tun?"

            Entry = New HtmlLabel
            Entry.Link = Nothing
            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & Info & EndPTag
            Entry.Height = 35
            ActionLabels.Add(ActionLabels.Count, Entry)

        End If
        Info = Caption
        a = "<p style='font-size:14px;color:" & LinkColor & ";padding-left:10px;margin-left:5px;border-left:2px solid #2E406B;margin-top:10px;'>"

        Entry = New HtmlLabel
        Entry.LinkType = IntroControlLinkType.Action
        Entry.Link = Action
        Entry.Text = a & Caption & EndPTag
        ' AutoSize lets the label work out its own height; DoLayout stacks the next label using
        ' that height.
        Entry.AutoSize = True
        ActionLabels.Add(ActionLabels.Count, Entry)

        If Not NoLayoutCall Then DoLayout()

    End Sub

    ''' <summary>
    ''' The first call adds a heading label 20 high (CaptionHeight - 10), whose text starts with a
    ''' line break. A non-empty Caption adds a caption label 30 high, and every call adds a link
    ''' label 30 high (WebLinkHeight - 10). For example, AddFile(name, "") on an empty list creates
    ''' keys 0 and 1; a second call with a caption adds keys 2 and 3.
    ''' </summary>
    Public Sub AddFile(ByVal Filename As String, ByVal Caption As String, Optional ByVal NoLayoutCall As Boolean = False)
        Dim Info As String = ""
        Dim Entry As HtmlLabel
        Dim Height As Integer = WebLinkHeight - 10
        Dim VSpace As Integer = CaptionHeight - 5
        If Me.FileLabels.Count = 0 Then
            Dim s As String = "<p style='color:" & FontColor & ";font-size:20px;padding-left:5px;padding-top:10px;'>"

            Info = "<br/>Öffnen einer jüngst geöffneten Quelle"

            Entry = New HtmlLabel
            Entry.Link = Nothing
            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = s & Info & EndPTag
            Entry.Height = CaptionHeight - 10
            FileLabels.Add(FileLabels.Count, Entry)

        End If
        If Caption <> "" Then
            Dim a As String = "<p style='color:" & FontColor & ";font-size:14px;padding-left:10px;padding-top:5px;'>"

            Entry = New HtmlLabel
            Entry.Link = Nothing
            Entry.LinkType = IntroControlLinkType.None
            Entry.Text = a & Caption & EndPTag
            Entry.Height = CaptionHeight
            FileLabels.Add(FileLabels.Count, Entry)
        End If

        Dim l As String = "<p style='font-size:14px;color:" & LinkColor & ";padding-left:10px;margin-left:10px;border-left:2px solid #2E406B;'>"

        Entry = New HtmlLabel
        Entry.Link = Filename
        ' File entries are typed WebURL rather than LocalFile, so a click opens the file name in
        ' the embedded browser instead of raising ActionClick.
        Entry.LinkType = IntroControlLinkType.WebURL
        Entry.Text = l & Filename & EndPTag
        Entry.Height = Height
        FileLabels.Add(FileLabels.Count, Entry)

        If Not NoLayoutCall Then DoLayout()
    End Sub

    ''' <summary>
    ''' The single entry point used by the property setters, resize handlers and Shown handler: it
    ''' lays out labels and then updates panel visibility, but only once IAmShown is True.
    ''' </summary>
    Protected Overrides Sub RefreshControls()

        If IAmShown Then
            DoLayout()
            RefreshStatus()
        End If
    End Sub

    ''' <summary>
    ''' Sizes panHeader to the header label. panStandard is hidden when all four standard link flags
    ''' are off, and panUser when the file, action and header flags are all off.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()

        With panHeader
            .Height = Header.Height
        End With
        panStandard.Visible = _ShowElribexLink Or _
                              _ShowBreakingNewsWinLarm Or _
                              _ShowPyramideLink Or _
                              _ShowSupportLink

        panUser.Visible = _ShowFileList Or
                          _ShowActionList Or
                          _ShowHeader


    End Sub

#Region "Layout"

    ''' <summary>
    ''' Rebuilds the children of both panels from the dictionaries each time it runs, placing labels
    ''' top to bottom at full panel width with EntryGap between them.
    ''' </summary>
    Private Sub DoLayout()

        Dim Top As Integer = 0
        ' The header is re-added on every layout because PrepareStandardLabels may have replaced
        ' it with a new label since the last run.
        Me.panHeader.Controls.Add(Header)
        With Header
            .Top = 0 : .Left = 0 : .Visible = _ShowHeader
        End With
        Top = WebLinkHeight
        Dim Width As Integer
        Width = panStandard.Width

        ' Handlers are removed from the current labels before the panel is cleared. Each label
        ' gets a fresh AddHandler below, and without this one click would call LabelClicked once
        ' for every layout pass that has run.
        If panStandard.Controls.Count > 0 Then
            For Each C As Control In panStandard.Controls
                If TypeOf C Is HtmlLabel Then
                    RemoveHandler CType(C, HtmlLabel).DoLink, AddressOf LabelClicked
                End If
            Next
        End If

        ' Clearing detaches the buttons as well, so they are added back before the labels.
        Me.panStandard.Controls.Clear()
        Me.panStandard.Controls.Add(Me.cmdSelectTheme)
        panStandard.Controls.Add(cmdShowStartList)
        panStandard.Controls.Add(cmdApplicationInfo)
        For Each Key As Integer In StandardLabels.Keys
            Me.panStandard.Controls.Add(StandardLabels(Key))
            With (StandardLabels(Key))
                .Top = Top : .Left = 0 : .Width = Width : .Visible = True
                Top += .Height + EntryGap
            End With
            AddHandler StandardLabels(Key).DoLink, AddressOf LabelClicked
        Next

        ' User entries start at the top of panUser: first all action labels, then all file labels
        ' in the same column. For example, the action heading (35) sits at y 0 and the first
        ' action at 40.
        Top = 0
        Width = Me.panUser.Width
        If panUser.Controls.Count > 0 Then
            For Each C As Control In panUser.Controls
                If TypeOf C Is HtmlLabel Then
                    RemoveHandler CType(C, HtmlLabel).DoLink, AddressOf LabelClicked
                End If
            Next
        End If
        Me.panUser.Controls.Clear()
        panUser.Controls.Add(Browser)


        For Each K As Integer In ActionLabels.Keys


            Me.panUser.Controls.Add(Me.ActionLabels(K))

            With (Me.ActionLabels(K))
                .Top = Top : .Left = 0 : .Width = Width : .Visible = True
                Top += .Height + EntryGap
            End With
            AddHandler Me.ActionLabels(K).DoLink, AddressOf LabelClicked
        Next

        For Each K As Integer In FileLabels.Keys

            Me.panUser.Controls.Add(FileLabels(K))
            With (Me.FileLabels(K))
                .Top = Top : .Left = 0 : .Width = Width : .Visible = True
                Top += .Height + EntryGap
            End With
            AddHandler Me.FileLabels(K).DoLink, AddressOf LabelClicked
        Next

    End Sub

    ''' <summary>
    ''' Forwards to RefreshControls; it is not attached to any event through a Handles clause here.
    ''' </summary>
    Private Sub PanelRefresh(sender As Object, e As EventArgs)
        RefreshControls()


    End Sub


#End Region
#Region "Ereignisse"

    ''' <summary>
    ''' Enables layout, applies the visual style, and then builds the header and standard labels. It
    ''' clears InternalCall before the first real layout and status pass. Application.DoEvents lets
    ''' pending window messages run after the style is applied and before the labels are built.
    ''' </summary>
    Private Sub StartUpCCPrograms_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown


        IAmShown = True
        SetVisualStyle("", False, True)
        Application.DoEvents()
        Dim OriginColor As System.Drawing.Color = System.Drawing.SystemColors.ActiveCaptionText
        Dim BarColor As System.Drawing.Color = System.Drawing.SystemColors.Menu
        Dim WindowColor As System.Drawing.Color = System.Drawing.SystemColors.HotTrack
        Dim WindowText As System.Drawing.Color = System.Drawing.SystemColors.HighlightText
        Dim WindowTextS As String = ColorFunctions.ColorToHex(WindowText)
        Dim WindowS As String = ColorFunctions.ColorToHex(WindowColor)
        Dim OriginColorS As String = ColorFunctions.ColorToHex(OriginColor)
        Dim BarColorS As String = ColorFunctions.ColorToHex(BarColor)

        PrepareStandardLabels()
        InternalCall = False


        RefreshControls()
    End Sub
#End Region
    ''' <summary>
    ''' Routes a label click by link type. Action and LocalFile clicks are passed to the host
    ''' through ActionClick, while WebURL links open in the embedded browser. None, used for
    ''' captions and headings, matches no case and is ignored.
    ''' </summary>
    Private Sub LabelClicked(ByVal LinkType As IntroControlLinkType, ByVal Link As Object)

        Select Case LinkType

            Case IntroControlLinkType.Action
                RaiseEvent ActionClick(LinkType, Link)

            Case IntroControlLinkType.WebURL
                With Browser
                    .ScriptErrorsSuppressed = True
                    .Dock = DockStyle.Fill
                    ' DirectCast requires the Link to be a String, which holds for every WebURL
                    ' label built in this class. Trim removes the trailing spaces found in several
                    ' link values.
                    Dim Str As String = Trim(DirectCast(Link, String))
                    .Navigate(Str)
                    ' The browser fills panUser and is brought in front of the action and file
                    ' labels. The start-list button hides it again.
                    .Show()
                    .BringToFront()

                End With

            Case IntroControlLinkType.LocalFile
                RaiseEvent ActionClick(LinkType, Link)
        End Select


    End Sub
    ''' <summary>
    ''' Any size change of the containers or panels re-runs layout, so label widths follow the panel
    ''' widths once the form is shown.
    ''' </summary>
    Private Sub Panel_Resize(sender As Object, e As EventArgs) Handles conStartUp.Resize, panStandard.Resize, panStart.Resize, panUser.Resize, conMain.Resize

        RefreshControls()

    End Sub


    Private Sub cmdSelectTheme_Click(sender As Object, e As EventArgs) Handles cmdSelectTheme.Click
        ' The dialog opens on the current application theme. On OK the selected ThemeItem is
        ' applied to this form, stored as the application theme, and its name is reported through
        ' NewTheme.
        Using Dlg As New DesignEdit(C1ThemeController.ApplicationTheme)

        If Windows.Forms.DialogResult.OK = Dlg.ShowDialog Then

            SetVisualStyle(Dlg.SelectedItem, False)

            C1ThemeController.ApplicationTheme = CType(Dlg.SelectedItem, C1.Win.C1Themes.ThemeItem).Name
            RaiseEvent NewTheme(CType(Dlg.SelectedItem, C1.Win.C1Themes.ThemeItem).Name)
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Hiding the browser uncovers the action and file labels beneath it in panUser.
    ''' </summary>
    Private Sub cmdShowStartList_Click(sender As Object, e As EventArgs) Handles cmdShowStartList.Click
        Browser.Visible = False
        Me.conMain.BringToFront()
    End Sub

    Private Sub cmdAppInfo_Click(sender As Object, e As EventArgs) Handles cmdApplicationInfo.Click
        ' Shows the application info dialog modally; Using disposes it when it closes.
        Using f As New AppInfo(True)
            f.ShowDialog()
        End Using

    End Sub
End Class
