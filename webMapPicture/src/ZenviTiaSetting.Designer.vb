<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZenviTiaSetting
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.inppanSettings = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptStoreOriginal = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptStoreToZenvitiaFolder = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpchkStoreDirect = New C1.Win.C1InputPanel.InputCheckBox()
        Me.C1InputPanel1 = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkDirectStorInJGP = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkAllowSubFolder = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutClose = New C1.Win.C1InputPanel.InputButton()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inppanSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inppanSettings
        '
        Me.inppanSettings.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanSettings.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader1)
        Me.inppanSettings.Items.Add(Me.inpoptStoreOriginal)
        Me.inppanSettings.Items.Add(Me.inpoptStoreToZenvitiaFolder)
        Me.inppanSettings.Items.Add(Me.inpchkStoreDirect)
        Me.inppanSettings.Location = New System.Drawing.Point(0, 0)
        Me.inppanSettings.Name = "inppanSettings"
        Me.inppanSettings.Size = New System.Drawing.Size(1028, 189)
        Me.inppanSettings.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanSettings, "(default)")
        Me.inppanSettings.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Speichern"
        '
        'inpoptStoreOriginal
        '
        Me.inpoptStoreOriginal.GroupName = "save"
        Me.inpoptStoreOriginal.Name = "inpoptStoreOriginal"
        Me.inpoptStoreOriginal.Text = "Direkt in der Originaldatei speichern"
        '
        'inpoptStoreToZenvitiaFolder
        '
        Me.inpoptStoreToZenvitiaFolder.GroupName = "save"
        Me.inpoptStoreToZenvitiaFolder.Name = "inpoptStoreToZenvitiaFolder"
        Me.inpoptStoreToZenvitiaFolder.Text = "Bild im Unterordner  .\ZenviTia des aktuellen Verzeichnisses der Bilder speichern"
        '
        'inpchkStoreDirect
        '
        Me.inpchkStoreDirect.Name = "inpchkStoreDirect"
        Me.inpchkStoreDirect.Text = "Bild ohne Nachfrage direkt speichern"
        '
        'C1InputPanel1
        '
        Me.C1InputPanel1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.C1InputPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1InputPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.C1InputPanel1.Items.Add(Me.InputGroupHeader2)
        Me.C1InputPanel1.Items.Add(Me.inpchkDirectStorInJGP)
        Me.C1InputPanel1.Items.Add(Me.inpchkAllowSubFolder)
        Me.C1InputPanel1.Items.Add(Me.InputGroupHeader3)
        Me.C1InputPanel1.Items.Add(Me.inpbutClose)
        Me.C1InputPanel1.Location = New System.Drawing.Point(0, 0)
        Me.C1InputPanel1.Name = "C1InputPanel1"
        Me.C1InputPanel1.Size = New System.Drawing.Size(1028, 189)
        Me.C1InputPanel1.TabIndex = 1
        Me.ThemeController.SetTheme(Me.C1InputPanel1, "(default)")
        Me.C1InputPanel1.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Speichern"
        '
        'inpchkDirectStorInJGP
        '
        Me.inpchkDirectStorInJGP.Name = "inpchkDirectStorInJGP"
        Me.inpchkDirectStorInJGP.Text = "Bild ohne Nachfrage direkt speichern"
        '
        'inpchkAllowSubFolder
        '
        Me.inpchkAllowSubFolder.Name = "inpchkAllowSubFolder"
        Me.inpchkAllowSubFolder.Text = "AllowSubFolder"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        '
        'inpbutClose
        '
        Me.inpbutClose.ElementWidth = 200
        Me.inpbutClose.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.inpbutClose.Name = "inpbutClose"
        Me.inpbutClose.Text = "Fertig"
        Me.inpbutClose.Width = 200
        '
        'ZenviTiaSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1028, 189)
        Me.Controls.Add(Me.C1InputPanel1)
        Me.Controls.Add(Me.inppanSettings)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ZenviTiaSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ZenviTia Einstellungen"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inppanSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents inppanSettings As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptStoreOriginal As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptStoreToZenvitiaFolder As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpchkStoreDirect As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents C1InputPanel1 As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkDirectStorInJGP As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkAllowSubFolder As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutClose As C1.Win.C1InputPanel.InputButton
End Class
