' Builds a ribbon-style main window. On first initialization it creates a ribbon with a single
' Start tab that holds an about button, and below it a split container with navigation, content
' and properties panels. The constructor that takes the application object stores it before any
' initialization, so the ribbon caption and the about dialog can read its product name and intro
' bitmap. That constructor can also open a start form inside this window. The ribbon and panels
' are built only while appRibbon is still Nothing.
Option Strict On

Imports Elribex.Foundation.Supplies

Public Class ApplicationForm
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' InitializeControl uses appRibbon being Nothing as the signal that the ribbon and panels
    ''' still have to be built.
    ''' </summary>
    Protected WithEvents appRibbon As C1.Win.Ribbon.C1Ribbon
    Protected WithEvents appRibbonMenu As C1.Win.Ribbon.RibbonApplicationMenu
    Protected WithEvents appToolBar As C1.Win.Ribbon.RibbonConfigToolBar
    Protected WithEvents appQat As C1.Win.Ribbon.RibbonQat
    Protected WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Protected WithEvents panNavigation As C1.Win.C1SplitContainer.C1SplitterPanel
    Protected WithEvents panProperties As C1.Win.C1SplitContainer.C1SplitterPanel
    Protected WithEvents panContent As C1.Win.C1SplitContainer.C1SplitterPanel

    ''' <summary>
    ''' Set only by the constructor that takes an application with ShowStartUpFormOnLoad True;
    ''' otherwise it stays Nothing.
    ''' </summary>
    Protected StartForm As StartForm

    ''' <summary>
    ''' Leaves Program as Nothing. The about button caption is then just "Über " and the about
    ''' dialog gets no bitmap.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        InitializeControl()

    End Sub

    ''' <summary>
    ''' Program is assigned before InitializeComponent and InitializeControl, so both already see
    ''' the application. The start form is created and shown before the ribbon is built.
    ''' </summary>
    Public Sub New(ByVal TheProgram As Startup.Application, ByVal Optional ShowStartUpFormOnLoad As Boolean = True)

        ' Dieser Aufruf ist erforderlich.
        Program = TheProgram
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        If ShowStartUpFormOnLoad Then
            ' Passing Me turns the start form into a non-top-level child of this window, shown
            ' inside it until its own timer closes it.
            StartForm = New StartForm(Program, Me)
            StartForm.Show()
        End If
        InitializeControl()

    End Sub

    ''' <summary>
    ''' Runs the base initialization first, then keeps InternalCall True for the whole ribbon build
    ''' and resets it to False at the end.
    ''' </summary>
    Protected Overrides Sub InitializeControl()

        MyBase.InitializeControl()

        InternalCall = True

        ' Guards the one-time build. AddRibbonControlsToForm assigns appRibbon, so later calls
        ' skip this whole block.
        If appRibbon Is Nothing Then

            AddRibbonControlsToForm()

            ' Existing tabs are cleared and disposed before the Start tab is added, so Ribbon ends
            ' with Start as its only tab.
            Ribbon.Tabs.ClearAndDisposeTabs()

            Dim xTab As C1.Win.Ribbon.RibbonTab
            Dim xGroup As C1.Win.Ribbon.RibbonGroup
            Dim xButton As C1.Win.Ribbon.RibbonButton

            With Me.Ribbon
                .Visible = False
                xTab = New C1.Win.Ribbon.RibbonTab("Start")
                With xTab
                    xGroup = New C1.Win.Ribbon.RibbonGroup("Extra")
                    With xGroup
                        .GroupToolTip = "Informationen und Einstellungen"
                        ' Without a Program the caption gets no product name appended.
                        If Not Program Is Nothing Then
                            xButton = New C1.Win.Ribbon.RibbonButton("Über " & Program.ProductName)
                        Else
                            xButton = New C1.Win.Ribbon.RibbonButton("Über ")
                        End If
                        With xButton
                            .Name = "ribbutStartExtraAbout"
                            AddHandler xButton.Click, AddressOf Me.ShowAboutForm
                        End With
                        .Items.Add(xButton)
                    End With
                    .Groups.Add(xGroup)
                End With
                .Tabs.Add(xTab)
            End With

        End If

        InternalCall = False

    End Sub

    Protected Property Program As Startup.Application

    ''' <summary>
    ''' Shows the dialog modally, owned by this form, and disposes it once it closes. IntroBMP is
    ''' passed only when a Program exists; otherwise Nothing is passed.
    ''' </summary>
    Protected Sub ShowAboutForm(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New AboutForm("Example Software Ltd",
                                 If(_Program Is Nothing, Nothing, _Program.IntroBMP),
                                 "",
                                 0,
                                 0,
                                 False,
                                 "License")
        frm.ShowDialog(Me)
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Follows the designer pattern: BeginInit and SuspendLayout come before all settings, EndInit
    ''' and ResumeLayout after them, then a single PerformLayout so layout runs once with every
    ''' value in place.
    ''' </summary>
    Private Sub AddRibbonControlsToForm()

        Me.appRibbon = New C1.Win.Ribbon.C1Ribbon
        Me.appRibbonMenu = New C1.Win.Ribbon.RibbonApplicationMenu
        Me.appQat = New C1.Win.Ribbon.RibbonQat
        Me.appToolBar = New C1.Win.Ribbon.RibbonConfigToolBar

        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.panContent = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.panNavigation = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.panProperties = New C1.Win.C1SplitContainer.C1SplitterPanel

        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'appRibbon
        '
        Me.appRibbon.ApplicationMenuHolder = appRibbonMenu
        Me.appRibbon.ConfigToolBarHolder = appToolBar
        Me.appRibbon.Location = New System.Drawing.Point(0, 0)
        Me.appRibbon.Name = "appRibbon"
        Me.appRibbon.QatHolder = appQat
        Me.appRibbon.Size = New System.Drawing.Size(901, 146)
        '
        'appRibbonMenu
        '
        Me.appRibbonMenu.Name = "appRibbonMenu"
        '
        'appQat
        '
        Me.appQat.Name = "appQat"
        '
        'appToolBar
        '
        Me.appToolBar.Name = "appToolBar"
        '
        'ApplicationForm
        '
        Me.Controls.Add(appRibbon)
        '
        'conMain
        '
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        ' The container starts at y 146, which is the ribbon height set above, so it sits directly
        ' beneath the ribbon.
        Me.conMain.Location = New System.Drawing.Point(0, 146)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panNavigation)
        Me.conMain.Panels.Add(Me.panContent)
        Me.conMain.Panels.Add(Me.panProperties)
        Me.conMain.Size = New System.Drawing.Size(217, 800)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.conMain.TabIndex = 0
        Me.conMain.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Vertical
        Me.conMain.UseParentVisualStyle = False
        Me.conMain.Visible = True
        '
        'panContent
        '
        Me.panContent.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
        ' Panels sit side by side: navigation at x 0 width 106, content at x 110 width 52,
        ' properties at x 166 width 51. Since 166 + 51 = 217, the properties panel ends at the
        ' container width. Each panel starts at y 21 with height 779, which is 800 - 21.
        Me.panContent.Location = New System.Drawing.Point(110, 21)
        Me.panContent.Name = "panContent"
        Me.panContent.Size = New System.Drawing.Size(52, 779)
        Me.panContent.TabIndex = 0
        Me.panContent.Text = "Content"
        Me.panContent.Width = 52
        Me.panContent.Visible = True
        '
        'panNavigation
        '
        Me.panNavigation.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
        Me.panNavigation.Location = New System.Drawing.Point(0, 21)
        Me.panNavigation.Name = "panNavigation"
        Me.panNavigation.Size = New System.Drawing.Size(106, 779)
        Me.panNavigation.TabIndex = 1
        Me.panNavigation.Text = "Navigation"
        Me.panNavigation.Width = 106
        '
        'panProperties
        '
        Me.panProperties.Height = 179
        Me.panProperties.Location = New System.Drawing.Point(166, 21)
        Me.panProperties.Name = "panProperties"
        Me.panProperties.Height = 800
        Me.panProperties.Size = New System.Drawing.Size(51, 779)
        Me.panProperties.TabIndex = 2
        Me.panProperties.Text = "Properties"
        '
        'ApplicationForm
        '
        Me.Controls.Add(Me.conMain)
        ' The second call wins the front position, so after both calls conMain is at child index 0
        ' and appRibbon at index 1.
        Me.Controls.SetChildIndex(appRibbon, 0)
        Me.Controls.SetChildIndex(conMain, 0)

        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).EndInit()

        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.appRibbon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
