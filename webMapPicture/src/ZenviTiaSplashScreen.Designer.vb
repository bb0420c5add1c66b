<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZenviTiaSplashScreen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Version = New Label()
        ApplicationTitle = New Label()
        Copyright = New Label()
        Button1 = New Button()
        lblProgress = New C1.Win.C1Input.C1Label()
        lblFolder = New C1.Win.C1Input.C1Label()
        picLogo = New PictureBox()
        CType(lblProgress, ComponentModel.ISupportInitialize).BeginInit()
        CType(lblFolder, ComponentModel.ISupportInitialize).BeginInit()
        CType(picLogo, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Version
        ' 
        Version.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Version.AutoSize = True
        Version.BackColor = Color.Transparent
        Version.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Version.ForeColor = SystemColors.Info
        Version.Location = New Point(604, 172)
        Version.Name = "Version"
        Version.Size = New Size(86, 29)
        Version.TabIndex = 1
        Version.Text = "Label1"
        ' 
        ' ApplicationTitle
        ' 
        ApplicationTitle.AutoSize = True
        ApplicationTitle.BackColor = Color.Transparent
        ApplicationTitle.Font = New Font("Arial Rounded MT Bold", 72F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ApplicationTitle.ForeColor = Color.Goldenrod
        ApplicationTitle.Location = New Point(388, 6)
        ApplicationTitle.Name = "ApplicationTitle"
        ApplicationTitle.Size = New Size(450, 166)
        ApplicationTitle.TabIndex = 2
        ApplicationTitle.Text = "ZenviTia"
        ApplicationTitle.UseWaitCursor = True
        ' 
        ' Copyright
        ' 
        Copyright.AutoSize = True
        Copyright.BackColor = Color.Transparent
        Copyright.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Copyright.ForeColor = SystemColors.Info
        Copyright.Location = New Point(34, 446)
        Copyright.Name = "Copyright"
        Copyright.Size = New Size(71, 25)
        Copyright.TabIndex = 3
        Copyright.Text = "Label1"
        ' 
        ' Button1
        ' 
        Button1.AutoSize = True
        Button1.BackColor = Color.PapayaWhip
        Button1.FlatAppearance.BorderColor = Color.Gray
        Button1.FlatAppearance.BorderSize = 0
        Button1.FlatAppearance.MouseOverBackColor = Color.Navy
        Button1.FlatStyle = FlatStyle.Popup
        Button1.Location = New Point(532, 508)
        Button1.Name = "Button1"
        Button1.Size = New Size(158, 34)
        Button1.TabIndex = 4
        Button1.Text = "Schließen"
        Button1.UseVisualStyleBackColor = False
        Button1.Visible = False
        ' 
        ' lblProgress
        ' 
        lblProgress.BorderStyle = BorderStyle.None
        lblProgress.Location = New Point(42, 496)
        lblProgress.Margin = New Padding(4, 0, 4, 0)
        lblProgress.MaximumSize = New Size(400, 21)
        lblProgress.MinimumSize = New Size(400, 21)
        lblProgress.Name = "lblProgress"
        lblProgress.Size = New Size(400, 21)
        lblProgress.TabIndex = 6
        lblProgress.Tag = Nothing
        lblProgress.UseFieldStyle = False
        ' 
        ' lblFolder
        ' 
        lblFolder.AutoSize = True
        lblFolder.BorderStyle = BorderStyle.None
        lblFolder.Location = New Point(42, 519)
        lblFolder.Margin = New Padding(4, 0, 4, 0)
        lblFolder.Name = "lblFolder"
        lblFolder.Size = New Size(69, 20)
        lblFolder.TabIndex = 7
        lblFolder.Tag = Nothing
        ' 
        ' picLogo
        ' 
        picLogo.BackColor = Color.Transparent
        picLogo.Image = My.Resources.Resources.fomaicoans_192
        picLogo.Location = New Point(28, 19)
        picLogo.Name = "picLogo"
        picLogo.Size = New Size(123, 141)
        picLogo.SizeMode = PictureBoxSizeMode.Zoom
        picLogo.TabIndex = 8
        picLogo.TabStop = False
        ' 
        ' ZenviTiaSplashScreen
        ' 
        AutoScaleDimensions = New SizeF(144F, 144F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        BackColor = SystemColors.ButtonHighlight
        BackgroundImage = My.Resources.Resources.SplashZenviTia
        BackgroundImageLayout = ImageLayout.Stretch
        ClientSize = New Size(814, 542)
        ControlBox = False
        Controls.Add(picLogo)
        Controls.Add(lblFolder)
        Controls.Add(lblProgress)
        Controls.Add(Button1)
        Controls.Add(Copyright)
        Controls.Add(ApplicationTitle)
        Controls.Add(Version)
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        MinimizeBox = False
        Name = "ZenviTiaSplashScreen"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        CType(lblProgress, ComponentModel.ISupportInitialize).EndInit()
        CType(lblFolder, ComponentModel.ISupportInitialize).EndInit()
        CType(picLogo, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents Version As Label
    Friend WithEvents ApplicationTitle As Label
    Friend WithEvents Copyright As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblProgress As C1.Win.C1Input.C1Label
    Friend WithEvents lblFolder As C1.Win.C1Input.C1Label
    Friend WithEvents picLogo As PictureBox
End Class
