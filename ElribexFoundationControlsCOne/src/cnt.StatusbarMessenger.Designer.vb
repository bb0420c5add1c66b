Partial Class cntStatusBarMessenger
    Inherits CCBaseControl

    Friend WithEvents imgbutReady As C1.Win.Ribbon.RibbonButton
    Friend WithEvents imgbutStop As C1.Win.Ribbon.RibbonButton
    Friend WithEvents imgbutError As C1.Win.Ribbon.RibbonButton
    Friend WithEvents imgbutBusy As C1.Win.Ribbon.RibbonButton
    Friend WithEvents imgbutAcceptInput As C1.Win.Ribbon.RibbonButton
    Friend WithEvents barProgress As C1.Win.Ribbon.RibbonProgressBar
    Friend WithEvents txtStatusText As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents imgbutStatus As C1.Win.Ribbon.RibbonButton

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Friend WithEvents StatusBar As C1.Win.Ribbon.C1StatusBar
    Friend WithEvents lblMessage As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents lblStatusText As C1.Win.Ribbon.RibbonLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cntStatusBarMessenger))
        Me.StatusBar = New C1.Win.Ribbon.C1StatusBar()
        Me.imgbutStatus = New C1.Win.Ribbon.RibbonButton()
        Me.lblMessage = New C1.Win.Ribbon.RibbonLabel()
        Me.txtStatusText = New C1.Win.Ribbon.RibbonTextBox()
        Me.lblStatusText = New C1.Win.Ribbon.RibbonLabel()
        Me.barProgress = New C1.Win.Ribbon.RibbonProgressBar()
        Me.imgbutAcceptInput = New C1.Win.Ribbon.RibbonButton()
        Me.imgbutBusy = New C1.Win.Ribbon.RibbonButton()
        Me.imgbutError = New C1.Win.Ribbon.RibbonButton()
        Me.imgbutStop = New C1.Win.Ribbon.RibbonButton()
        Me.imgbutReady = New C1.Win.Ribbon.RibbonButton()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutStatus)
        Me.StatusBar.LeftPaneItems.Add(Me.lblMessage)
        Me.StatusBar.LeftPaneItems.Add(Me.txtStatusText)
        Me.StatusBar.LeftPaneItems.Add(Me.lblStatusText)
        Me.StatusBar.LeftPaneItems.Add(Me.barProgress)
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutAcceptInput)
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutBusy)
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutError)
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutStop)
        Me.StatusBar.LeftPaneItems.Add(Me.imgbutReady)
        Me.StatusBar.Location = New System.Drawing.Point(0, 1)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(853, 22)
        '
        'imgbutStatus
        '
        Me.imgbutStatus.Name = "imgbutStatus"
        Me.imgbutStatus.SmallImage = CType(resources.GetObject("imgbutStatus.SmallImage"), System.Drawing.Image)
        '
        'lblMessage
        '
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Text = "Label"
        '
        'txtStatusText
        '
        Me.txtStatusText.Name = "txtStatusText"
        Me.txtStatusText.ReadOnly = True
        Me.txtStatusText.SmallImage = CType(resources.GetObject("txtStatusText.SmallImage"), System.Drawing.Image)
        Me.txtStatusText.TextAreaWidth = 250
        Me.txtStatusText.ToolTip = "Status des Programms"
        '
        'lblStatusText
        '
        Me.lblStatusText.Name = "lblStatusText"
        Me.lblStatusText.SmallImage = CType(resources.GetObject("txtStatusText.SmallImage"), System.Drawing.Image)
        Me.lblStatusText.ToolTip = "Status des Programms"
        '
        'barProgress
        '
        Me.barProgress.Name = "barProgress"
        Me.barProgress.Visible = False
        '
        'imgbutAcceptInput
        '
        Me.imgbutAcceptInput.Name = "imgbutAcceptInput"
        Me.imgbutAcceptInput.SmallImage = CType(resources.GetObject("imgbutAcceptInput.SmallImage"), System.Drawing.Image)
        Me.imgbutAcceptInput.Text = "Button"
        Me.imgbutAcceptInput.Visible = False
        '
        'imgbutBusy
        '
        Me.imgbutBusy.Name = "imgbutBusy"
        Me.imgbutBusy.SmallImage = CType(resources.GetObject("imgbutBusy.SmallImage"), System.Drawing.Image)
        Me.imgbutBusy.Text = "Button"
        Me.imgbutBusy.Visible = False
        '
        'imgbutError
        '
        Me.imgbutError.Name = "imgbutError"
        Me.imgbutError.SmallImage = CType(resources.GetObject("imgbutError.SmallImage"), System.Drawing.Image)
        Me.imgbutError.Text = "Button"
        Me.imgbutError.Visible = False
        '
        'imgbutStop
        '
        Me.imgbutStop.Name = "imgbutStop"
        Me.imgbutStop.SmallImage = CType(resources.GetObject("imgbutStop.SmallImage"), System.Drawing.Image)
        Me.imgbutStop.Text = "Button"
        Me.imgbutStop.Visible = False
        '
        'imgbutReady
        '
        Me.imgbutReady.Name = "imgbutReady"
        Me.imgbutReady.SmallImage = CType(resources.GetObject("imgbutReady.SmallImage"), System.Drawing.Image)
        Me.imgbutReady.Text = "Button"
        Me.imgbutReady.Visible = False
        '
        'cntStatusBarMessenger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.Controls.Add(Me.StatusBar)
        Me.Name = "cntStatusBarMessenger"
        Me.Size = New System.Drawing.Size(853, 23)
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
