<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AppInfo
    Inherits ccBaseRibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppInfo))
        Me.inpPanInfo = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox10 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox11 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox3 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox4 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox5 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox12 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutBiblios = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPackageList = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox6 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox7 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox8 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox1 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox2 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputTextBox9 = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.InputSeparator2 = New C1.Win.C1InputPanel.InputSeparator()
        Me.InputButton1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputButton2 = New C1.Win.C1InputPanel.InputButton()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inpPanInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inpPanInfo
        '
        Me.inpPanInfo.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpPanInfo.DesignScaleFactor = 1.5!
        Me.inpPanInfo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inpPanInfo.Items.Add(Me.InputGroupHeader1)
        Me.inpPanInfo.Items.Add(Me.InputLabel1)
        Me.inpPanInfo.Items.Add(Me.InputTextBox10)
        Me.inpPanInfo.Items.Add(Me.InputLabel2)
        Me.inpPanInfo.Items.Add(Me.InputTextBox11)
        Me.inpPanInfo.Items.Add(Me.InputLabel3)
        Me.inpPanInfo.Items.Add(Me.InputTextBox3)
        Me.inpPanInfo.Items.Add(Me.InputLabel4)
        Me.inpPanInfo.Items.Add(Me.InputTextBox4)
        Me.inpPanInfo.Items.Add(Me.InputLabel5)
        Me.inpPanInfo.Items.Add(Me.InputTextBox5)
        Me.inpPanInfo.Items.Add(Me.InputLabel12)
        Me.inpPanInfo.Items.Add(Me.InputTextBox12)
        Me.inpPanInfo.Items.Add(Me.InputGroupHeader4)
        Me.inpPanInfo.Items.Add(Me.InputLabel13)
        Me.inpPanInfo.Items.Add(Me.inpbutBiblios)
        Me.inpPanInfo.Items.Add(Me.InputLabel14)
        Me.inpPanInfo.Items.Add(Me.inpbutPackageList)
        Me.inpPanInfo.Items.Add(Me.InputGroupHeader2)
        Me.inpPanInfo.Items.Add(Me.InputLabel6)
        Me.inpPanInfo.Items.Add(Me.InputTextBox6)
        Me.inpPanInfo.Items.Add(Me.InputLabel7)
        Me.inpPanInfo.Items.Add(Me.InputTextBox7)
        Me.inpPanInfo.Items.Add(Me.InputLabel8)
        Me.inpPanInfo.Items.Add(Me.InputTextBox8)
        Me.inpPanInfo.Items.Add(Me.InputLabel9)
        Me.inpPanInfo.Items.Add(Me.InputTextBox1)
        Me.inpPanInfo.Items.Add(Me.InputLabel10)
        Me.inpPanInfo.Items.Add(Me.InputTextBox2)
        Me.inpPanInfo.Items.Add(Me.InputGroupHeader3)
        Me.inpPanInfo.Items.Add(Me.InputLabel11)
        Me.inpPanInfo.Items.Add(Me.InputTextBox9)
        Me.inpPanInfo.Items.Add(Me.InputSeparator1)
        Me.inpPanInfo.Items.Add(Me.InputSeparator2)
        Me.inpPanInfo.Items.Add(Me.InputButton1)
        Me.inpPanInfo.Items.Add(Me.InputButton2)
        Me.inpPanInfo.Location = New System.Drawing.Point(18, 18)
        Me.inpPanInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.inpPanInfo.Name = "inpPanInfo"
        Me.inpPanInfo.Size = New System.Drawing.Size(410, 626)
        Me.inpPanInfo.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inpPanInfo, "(default)")
        Me.inpPanInfo.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Programm"
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Name"
        '
        'InputTextBox10
        '
        Me.InputTextBox10.Name = "InputTextBox10"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Version"
        '
        'InputTextBox11
        '
        Me.InputTextBox11.Name = "InputTextBox11"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Label"
        '
        'InputTextBox3
        '
        Me.InputTextBox3.Name = "InputTextBox3"
        '
        'InputLabel4
        '
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Label"
        '
        'InputTextBox4
        '
        Me.InputTextBox4.Name = "InputTextBox4"
        '
        'InputLabel5
        '
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Label"
        '
        'InputTextBox5
        '
        Me.InputTextBox5.Name = "InputTextBox5"
        '
        'InputLabel12
        '
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = "Label"
        '
        'InputTextBox12
        '
        Me.InputTextBox12.Name = "InputTextBox12"
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Quellen, Lizenzen, Copyright "
        '
        'InputLabel13
        '
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = "Bibliotheken"
        '
        'inpbutBiblios
        '
        Me.inpbutBiblios.AutoEllipsis = False
        Me.inpbutBiblios.ElementWidth = 300
        Me.inpbutBiblios.Name = "inpbutBiblios"
        Me.inpbutBiblios.Text = "verwendete externe Software"
        '
        'InputLabel14
        '
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = "Packliste"
        '
        'inpbutPackageList
        '
        Me.inpbutPackageList.ElementWidth = 300
        Me.inpbutPackageList.Name = "inpbutPackageList"
        Me.inpbutPackageList.Text = "eingebundene ausführbare Dateien (Assemblies)"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Systemumgebung"
        '
        'InputLabel6
        '
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Label"
        '
        'InputTextBox6
        '
        Me.InputTextBox6.Name = "InputTextBox6"
        '
        'InputLabel7
        '
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Label"
        '
        'InputTextBox7
        '
        Me.InputTextBox7.Name = "InputTextBox7"
        '
        'InputLabel8
        '
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "Label"
        '
        'InputTextBox8
        '
        Me.InputTextBox8.Name = "InputTextBox8"
        '
        'InputLabel9
        '
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "Label"
        '
        'InputTextBox1
        '
        Me.InputTextBox1.Name = "InputTextBox1"
        '
        'InputLabel10
        '
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = "Label"
        '
        'InputTextBox2
        '
        Me.InputTextBox2.Name = "InputTextBox2"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Benutzer"
        '
        'InputLabel11
        '
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "Label"
        '
        'InputTextBox9
        '
        Me.InputTextBox9.Name = "InputTextBox9"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Name = "InputSeparator1"
        '
        'InputSeparator2
        '
        Me.InputSeparator2.Name = "InputSeparator2"
        '
        'InputButton1
        '
        Me.InputButton1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputButton1.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.InputButton1.Image = CType(resources.GetObject("InputButton1.Image"), System.Drawing.Image)
        Me.InputButton1.Name = "InputButton1"
        Me.InputButton1.Text = "Button"
        '
        'InputButton2
        '
        Me.InputButton2.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.InputButton2.Image = CType(resources.GetObject("InputButton2.Image"), System.Drawing.Image)
        Me.InputButton2.Name = "InputButton2"
        Me.InputButton2.Text = "Button"
        '
        'AppInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(494, 656)
        Me.Controls.Add(Me.inpPanInfo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "AppInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AppInfo"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inpPanInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel12 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox1 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox2 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox9 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpPanInfo As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox10 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox11 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox3 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox4 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox5 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox6 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox7 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputTextBox8 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputTextBox12 As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputButton1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputButton2 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutBiblios As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel14 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPackageList As C1.Win.C1InputPanel.InputButton
End Class
