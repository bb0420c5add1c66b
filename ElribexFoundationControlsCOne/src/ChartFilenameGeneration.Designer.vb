<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChartFilenameGeneration
    Inherits ccBaseRibbonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.inpPanel = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptFolderDesktop = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptFolderPictures = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptFolderDocuments = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptFolderCommonPictures = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputSeparator2 = New C1.Win.C1InputPanel.InputSeparator()
        Me.inpoptFolderUserdefined = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inptxtFolder = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpbutSelectFolder = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptDateNo = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptCountFiles = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptDateFront = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptDateBack = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtToken = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFileTitle = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFilname = New C1.Win.C1InputPanel.InputTextBox()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inpPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inpPanel
        '
        Me.inpPanel.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inpPanel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inpPanel.Items.Add(Me.InputGroupHeader1)
        Me.inpPanel.Items.Add(Me.inpoptFolderDesktop)
        Me.inpPanel.Items.Add(Me.inpoptFolderPictures)
        Me.inpPanel.Items.Add(Me.inpoptFolderDocuments)
        Me.inpPanel.Items.Add(Me.inpoptFolderCommonPictures)
        Me.inpPanel.Items.Add(Me.InputSeparator2)
        Me.inpPanel.Items.Add(Me.inpoptFolderUserdefined)
        Me.inpPanel.Items.Add(Me.inptxtFolder)
        Me.inpPanel.Items.Add(Me.inpbutSelectFolder)
        Me.inpPanel.Items.Add(Me.InputGroupHeader2)
        Me.inpPanel.Items.Add(Me.inpoptDateNo)
        Me.inpPanel.Items.Add(Me.inpoptCountFiles)
        Me.inpPanel.Items.Add(Me.inpoptDateFront)
        Me.inpPanel.Items.Add(Me.inpoptDateBack)
        Me.inpPanel.Items.Add(Me.InputSeparator1)
        Me.inpPanel.Items.Add(Me.InputLabel1)
        Me.inpPanel.Items.Add(Me.inptxtToken)
        Me.inpPanel.Items.Add(Me.InputGroupHeader3)
        Me.inpPanel.Items.Add(Me.InputLabel2)
        Me.inpPanel.Items.Add(Me.inptxtFileTitle)
        Me.inpPanel.Items.Add(Me.InputLabel3)
        Me.inpPanel.Items.Add(Me.inptxtFilname)
        Me.inpPanel.Location = New System.Drawing.Point(0, 0)
        Me.inpPanel.Name = "inpPanel"
        Me.inpPanel.Size = New System.Drawing.Size(656, 643)
        Me.inpPanel.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inpPanel, "(default)")
        Me.inpPanel.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Verzeichnis"
        '
        'inpoptFolderDesktop
        '
        Me.inpoptFolderDesktop.Checked = True
        Me.inpoptFolderDesktop.GroupName = "Folder"
        Me.inpoptFolderDesktop.Name = "inpoptFolderDesktop"
        Me.inpoptFolderDesktop.Text = "Desktop"
        '
        'inpoptFolderPictures
        '
        Me.inpoptFolderPictures.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpoptFolderPictures.GroupName = "Folder"
        Me.inpoptFolderPictures.Name = "inpoptFolderPictures"
        Me.inpoptFolderPictures.Text = "Bilder"
        '
        'inpoptFolderDocuments
        '
        Me.inpoptFolderDocuments.GroupName = "Folder"
        Me.inpoptFolderDocuments.Name = "inpoptFolderDocuments"
        Me.inpoptFolderDocuments.Text = "Dokumente"
        '
        'inpoptFolderCommonPictures
        '
        Me.inpoptFolderCommonPictures.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpoptFolderCommonPictures.GroupName = "Folder"
        Me.inpoptFolderCommonPictures.Name = "inpoptFolderCommonPictures"
        Me.inpoptFolderCommonPictures.Text = "Öffentliche Bilder"
        '
        'InputSeparator2
        '
        Me.InputSeparator2.Name = "InputSeparator2"
        Me.InputSeparator2.Width = 600
        '
        'inpoptFolderUserdefined
        '
        Me.inpoptFolderUserdefined.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpoptFolderUserdefined.GroupName = "Folder"
        Me.inpoptFolderUserdefined.Name = "inpoptFolderUserdefined"
        Me.inpoptFolderUserdefined.Text = "benutzerdefiniert"
        '
        'inptxtFolder
        '
        Me.inptxtFolder.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtFolder.Name = "inptxtFolder"
        Me.inptxtFolder.ReadOnly = True
        Me.inptxtFolder.Width = 600
        Me.inptxtFolder.WordWrap = False
        '
        'inpbutSelectFolder
        '
        Me.inpbutSelectFolder.Name = "inpbutSelectFolder"
        Me.inpbutSelectFolder.Text = "..."
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Datei"
        '
        'inpoptDateNo
        '
        Me.inpoptDateNo.GroupName = "Datum"
        Me.inpoptDateNo.Name = "inpoptDateNo"
        Me.inpoptDateNo.Text = "weder Nummerierung noch Datum/Uhrzeit im Dateinamen"
        '
        'inpoptCountFiles
        '
        Me.inpoptCountFiles.Checked = True
        Me.inpoptCountFiles.GroupName = "Datum"
        Me.inpoptCountFiles.Name = "inpoptCountFiles"
        Me.inpoptCountFiles.Text = "Dateien nummerieren"
        '
        'inpoptDateFront
        '
        Me.inpoptDateFront.GroupName = "Datum"
        Me.inpoptDateFront.Name = "inpoptDateFront"
        Me.inpoptDateFront.Text = "Datum/Uhrzeit {JJJJMMDDhhmmss} vor dem Token"
        '
        'inpoptDateBack
        '
        Me.inpoptDateBack.GroupName = "Datum"
        Me.inpoptDateBack.Name = "inpoptDateBack"
        Me.inpoptDateBack.Text = "Datum/Uhrzeit {JJJJMMDDhhmmss} nach dem Token"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Name = "InputSeparator1"
        Me.InputSeparator1.Width = 600
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Token"
        Me.InputLabel1.Width = 150
        Me.InputLabel1.WordWrap = False
        '
        'inptxtToken
        '
        Me.inptxtToken.Name = "inptxtToken"
        Me.inptxtToken.Width = 450
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Ergebnis"
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 150
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Dateiname"
        Me.InputLabel2.WordWrap = False
        '
        'inptxtFileTitle
        '
        Me.inptxtFileTitle.Name = "inptxtFileTitle"
        Me.inptxtFileTitle.ReadOnly = True
        Me.inptxtFileTitle.Width = 450
        '
        'InputLabel3
        '
        Me.InputLabel3.ElementWidth = 150
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "mit Verzeichnis"
        Me.InputLabel3.WordWrap = False
        '
        'inptxtFilname
        '
        Me.inptxtFilname.Multiline = True
        Me.inptxtFilname.Name = "inptxtFilname"
        Me.inptxtFilname.ReadOnly = True
        Me.inptxtFilname.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inptxtFilname.Width = 450
        '
        'ChartFilenameGeneration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(656, 643)
        Me.Controls.Add(Me.inpPanel)
        Me.Name = "ChartFilenameGeneration"
        Me.Text = "ChartFilenameGeneration"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inpPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents inpPanel As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptFolderDesktop As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptFolderPictures As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptFolderUserdefined As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inptxtFolder As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpbutSelectFolder As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptDateNo As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptDateFront As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptDateBack As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtToken As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtFileTitle As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtFilname As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpoptFolderDocuments As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptFolderCommonPictures As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents inpoptCountFiles As C1.Win.C1InputPanel.InputRadioButton
End Class
