' Forms the base editor window: a ribbon form that builds its ribbon and a three-panel split
' container in code after the designer's InitializeComponent. Both constructors end in
' InitializeControl. The one taking the application stores it before anything else and shows the
' start form first, so the ribbon's About button can carry the product name. InitializeControl
' creates the controls only while appRibbon is still Nothing, so a second call does not rebuild
' them. It then replaces the ribbon tabs with a Start tab whose Extra group opens the about
' dialog.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Supplies
Imports C1.Win.Ribbon
Imports C1.Win.C1Command
Imports Elribex.Foundation.Controls

Namespace Editors
Partial Public Class ccEditorBase
  Inherits ccBaseRibbonForm

  Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    ' Adding the controls by code
    InitializeControl()

  End Sub

  Dim ccVisualStyle As Design = Nothing

  Sub New(TheProgram As Startup.Application, Optional ShowStartUpFormOnLoad As Boolean = True)

    ' Dieser Aufruf ist für den Designer erforderlich.
    Program = TheProgram
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    ' Showing the StartUpForm
    StartForm = New StartForm(Program, Me)
    StartForm.Show()
    ' Adding the controls by code
    InitializeControl()

  End Sub

#Region "Initialize"
  Protected Overrides Sub InitializeControl()

    ' InternalCall is held True for the whole build and reset only after it.
    InternalCall = True

    If appRibbon Is Nothing Then
#Region "RibbonControls"

      AddRibbonControlsToForm()

      ' Existing tabs are cleared and disposed before the Start tab is added, so the tab list
      ' holds only what is built here.
      Me.Ribbon.Tabs.ClearAndDisposeTabs()
#Region "RibbonAllgemein"
      With Me.Ribbon
        .Visible = False
        Dim ribtabStart As New RibbonTab("Start")
        With ribtabStart
          ' Extra
          Dim ribgrpStartExtra As New RibbonGroup("Extra")
          With ribgrpStartExtra
            .GroupToolTip = "Informationen und Einstellungen"
            Dim ribbutStartExtraAbout As RibbonButton
            ' Program is Nothing after the parameterless constructor, so the caption then falls
            ' back to the bare prefix.
            If Program IsNot Nothing Then
              ribbutStartExtraAbout = New RibbonButton("Über " & Program.ProductName)
            Else
              ribbutStartExtraAbout = New RibbonButton("Über ")
            End If
            With ribbutStartExtraAbout
              .Name = "ribbutStartExtraAbout"
              AddHandler ribbutStartExtraAbout.Click, AddressOf ShowAboutForm
            End With
            .Items.Add(ribbutStartExtraAbout)
          End With
          .Groups.Add(ribgrpStartExtra)
        End With
        .Tabs.Add(ribtabStart)
      End With
#End Region

#End Region
    End If

    InternalCall = False

  End Sub

  Private _Program As Startup.Application
  Protected Property Program() As Startup.Application
    Get
      Return _Program
    End Get
    Set(TheProgram As Startup.Application)
      _Program = TheProgram
    End Set
  End Property
  Private Sub ShowAboutForm(sender As Object, ByVal e As System.EventArgs)
    ' The dialog is modal with this form as owner and is disposed explicitly, because a form
    ' closed after ShowDialog is hidden rather than disposed.
    With New AboutForm("Example Engineering Ltd", _Program.IntroBMP, "", 0, 0, False, "License")
      .ShowDialog(Me)
      .Dispose()
    End With
  End Sub

  ''' <summary>
  ''' Creates and configures the ribbon, its menu, quick-access toolbar and config toolbar, and the
  ''' split container with its three panels. All of this runs between BeginInit/EndInit and
  ''' SuspendLayout/ResumeLayout, so layout happens once at the end through PerformLayout.
  ''' </summary>
  Private Sub AddRibbonControlsToForm()
    Me.appRibbon = New C1.Win.Ribbon.C1Ribbon()
    Me.appRibbonMenu = New C1.Win.Ribbon.RibbonApplicationMenu()
    Me.appQat = New C1.Win.Ribbon.RibbonQat()
    Me.appToolBar = New C1.Win.Ribbon.RibbonConfigToolBar()
    Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
    Me.panContent = New C1.Win.C1SplitContainer.C1SplitterPanel()
    Me.panNavigation = New C1.Win.C1SplitContainer.C1SplitterPanel()
    Me.panProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
    CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.conMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'appRibbon
    '
    Me.appRibbon.ApplicationMenuHolder = Me.appRibbonMenu
    Me.appRibbon.ConfigToolBarHolder = Me.appToolBar
    Me.appRibbon.Location = New System.Drawing.Point(0, 0)
    Me.appRibbon.Name = "appRibbon"
    Me.appRibbon.QatHolder = Me.appQat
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
    'AddRibbonControlsToForm
    '
    Me.Controls.Add(Me.appRibbon)
    '
    'conMain
    '
    Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
    Me.conMain.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
    Me.conMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
    Me.conMain.Location = New System.Drawing.Point(0, 217)
    Me.conMain.Name = "conMain"
    ' Panels are added in the order navigation, content, properties.
    Me.conMain.Panels.Add(Me.panNavigation)
    Me.conMain.Panels.Add(Me.panContent)
    Me.conMain.Panels.Add(Me.panProperties)
    Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
    Me.conMain.TabIndex = 0
    Me.conMain.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.None
    Me.conMain.UseParentVisualStyle = False
    Me.conMain.Visible = True
    ' Fill docking lets the container take the space the ribbon leaves, which depends on the child
    ' order set below.
    Me.conMain.Dock = DockStyle.Fill
    '
    'panContent
    '
    Me.panContent.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
    Me.panContent.Location = New System.Drawing.Point(110, 21)
    Me.panContent.Name = "panContent"
    Me.panContent.Size = New System.Drawing.Size(800, 600)
    Me.panContent.TabIndex = 0
    Me.panContent.Text = "Content"
    Me.panContent.Width = 52
    Me.panContent.SizeRatio = 80
    Me.panContent.Visible = True
    '
    'panNavigation
    '
    Me.panNavigation.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
    Me.panNavigation.Location = New System.Drawing.Point(166, 21)
    Me.panNavigation.Name = "panNavigation"
    Me.panNavigation.Size = New System.Drawing.Size(50, 60)
    Me.panNavigation.TabIndex = 1
    Me.panNavigation.Text = "Navigation"
    Me.panNavigation.Width = 150
    Me.panNavigation.KeepRelativeSize = True
    '
    'panProperties
    '
    Me.panProperties.Location = New System.Drawing.Point(166, 21)
    Me.panProperties.Name = "panProperties"
    Me.panProperties.Height = 800
    Me.panProperties.Size = New System.Drawing.Size(150, 600)
    Me.panProperties.TabIndex = 2
    Me.panProperties.Text = "Properties"
    '
    'AddRibbonControlsToForm
    '
    Me.Controls.Add(Me.conMain)
    ' Setting the ribbon to index 0 and then the container to index 0 leaves the container at 0
    ' and the ribbon at 1; WinForms docks from the highest index down, so the ribbon is placed
    ' before the fill container.
    Me.Controls.SetChildIndex(Me.appRibbon, 0)
    Me.Controls.SetChildIndex(Me.conMain, 0)
    CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
    Me.conMain.ResumeLayout(False)
    Me.appRibbon.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

#End Region

#Region "Controls"
#Region "Ribbon"
  ''' <summary>
  ''' Created by AddRibbonControlsToForm and Nothing before it; InitializeControl tests appRibbon to
  ''' decide whether to build. WithEvents lets derived editors handle their events with Handles
  ''' clauses.
  ''' </summary>
  Protected WithEvents appRibbon As C1.Win.Ribbon.C1Ribbon
  Protected WithEvents appRibbonMenu As C1.Win.Ribbon.RibbonApplicationMenu
  Protected WithEvents appToolBar As C1.Win.Ribbon.RibbonConfigToolBar
  Protected WithEvents appQat As C1.Win.Ribbon.RibbonQat
#End Region

#Region "Forms"
  ''' <summary>
  ''' Set only by the constructor that takes the application; stays Nothing otherwise.
  ''' </summary>
  Protected StartForm As StartForm
#End Region

#Region "Padding Splitting"
  ''' <summary>
  ''' Protected, so derived editors reach the container and its three panels directly.
  ''' </summary>
  Protected WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
  Protected WithEvents panNavigation As C1.Win.C1SplitContainer.C1SplitterPanel
  Protected WithEvents panProperties As C1.Win.C1SplitContainer.C1SplitterPanel
  Protected WithEvents panContent As C1.Win.C1SplitContainer.C1SplitterPanel
#End Region

#End Region

End Class
End Namespace
