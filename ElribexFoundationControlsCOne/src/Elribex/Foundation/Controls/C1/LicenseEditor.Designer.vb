Imports Elribex.Foundation.Controls.COne
Namespace Global.Elribex.Foundation.Controls.COne
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseEditor
    Inherits Global.System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseEditor))
        Me.C1InputPanel1 = New Global.C1.Win.C1InputPanel.C1InputPanel()
        Me.hdrLicense = New Global.C1.Win.C1InputPanel.InputGroupHeader()
        Me.navLicense = New Global.C1.Win.C1InputPanel.InputDataNavigator()
        Me.sepLine = New Global.C1.Win.C1InputPanel.InputSeparator()
        Me.lblLicenseReleaseDate = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.dtpLicenseReleaseDate = New Global.C1.Win.C1InputPanel.InputDatePicker()
        Me.lblLicenseLevel = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseLevel = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblLicenseBegin = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.dtpLicenseBegin = New Global.C1.Win.C1InputPanel.InputDatePicker()
        Me.lblLicenseEnd = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.dtpLicenseEnd = New Global.C1.Win.C1InputPanel.InputDatePicker()
        Me.lblLicenseProviderAffiliation = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseProviderAffiliation = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblLicenseHolderAffiliation = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseHolderAffiliation = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblLicenseHolderPerson = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseHolderPerson = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblLicenseHolderAddon = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseHolderAddon = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblLicenseProviderPerson = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtLicenseProviderPerson = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblProgramName = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtProgramName = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblVersionnumberMain = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtVersionnumberMain = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblVersionnumbersub = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtVersionnumbersub = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblVersionnumberRevision = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtVersionnumberRevision = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.lblVersion = New Global.C1.Win.C1InputPanel.InputLabel()
        Me.txtVersion = New Global.C1.Win.C1InputPanel.InputTextBox()
        Me.LicenseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.inpbutOK = New Global.C1.Win.C1InputPanel.InputButton()
        Me.inpbutCancel = New Global.C1.Win.C1InputPanel.InputButton()
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LicenseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1InputPanel1
        '
        Me.C1InputPanel1.DataSource = Me.LicenseBindingSource
        Me.C1InputPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1InputPanel1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.C1InputPanel1.Items.Add(Me.hdrLicense)
        Me.C1InputPanel1.Items.Add(Me.navLicense)
        Me.C1InputPanel1.Items.Add(Me.sepLine)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseReleaseDate)
        Me.C1InputPanel1.Items.Add(Me.dtpLicenseReleaseDate)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseLevel)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseLevel)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseBegin)
        Me.C1InputPanel1.Items.Add(Me.dtpLicenseBegin)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseEnd)
        Me.C1InputPanel1.Items.Add(Me.dtpLicenseEnd)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseProviderAffiliation)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseProviderAffiliation)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseHolderAffiliation)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseHolderAffiliation)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseHolderPerson)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseHolderPerson)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseHolderAddon)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseHolderAddon)
        Me.C1InputPanel1.Items.Add(Me.lblLicenseProviderPerson)
        Me.C1InputPanel1.Items.Add(Me.txtLicenseProviderPerson)
        Me.C1InputPanel1.Items.Add(Me.lblProgramName)
        Me.C1InputPanel1.Items.Add(Me.txtProgramName)
        Me.C1InputPanel1.Items.Add(Me.lblVersionnumberMain)
        Me.C1InputPanel1.Items.Add(Me.txtVersionnumberMain)
        Me.C1InputPanel1.Items.Add(Me.lblVersionnumbersub)
        Me.C1InputPanel1.Items.Add(Me.txtVersionnumbersub)
        Me.C1InputPanel1.Items.Add(Me.lblVersionnumberRevision)
        Me.C1InputPanel1.Items.Add(Me.txtVersionnumberRevision)
        Me.C1InputPanel1.Items.Add(Me.lblVersion)
        Me.C1InputPanel1.Items.Add(Me.txtVersion)
        Me.C1InputPanel1.Items.Add(Me.inpbutOK)
        Me.C1InputPanel1.Items.Add(Me.inpbutCancel)
        Me.C1InputPanel1.Location = New System.Drawing.Point(0, 0)
        Me.C1InputPanel1.Name = "C1InputPanel1"
        Me.C1InputPanel1.Size = New System.Drawing.Size(461, 409)
        Me.C1InputPanel1.TabIndex = 0
        '
        'hdrLicense
        '
        Me.hdrLicense.Name = "hdrLicense"
        Me.hdrLicense.Text = "&License"
        '
        'navLicense
        '
        Me.navLicense.AddNewImage = CType(resources.GetObject("navLicense.AddNewImage"), System.Drawing.Image)
        Me.navLicense.AddNewToolTip = "Add New"
        Me.navLicense.ApplyImage = CType(resources.GetObject("navLicense.ApplyImage"), System.Drawing.Image)
        Me.navLicense.ApplyToolTip = "Apply Changes"
        Me.navLicense.CancelImage = CType(resources.GetObject("navLicense.CancelImage"), System.Drawing.Image)
        Me.navLicense.CancelToolTip = "Cancel Changes"
        Me.navLicense.DataSource = Me.LicenseBindingSource
        Me.navLicense.DeleteImage = CType(resources.GetObject("navLicense.DeleteImage"), System.Drawing.Image)
        Me.navLicense.DeleteToolTip = "Delete"
        Me.navLicense.EditImage = CType(resources.GetObject("navLicense.EditImage"), System.Drawing.Image)
        Me.navLicense.EditToolTip = "Edit"
        Me.navLicense.Enabled = False
        Me.navLicense.MoveFirstImage = CType(resources.GetObject("navLicense.MoveFirstImage"), System.Drawing.Image)
        Me.navLicense.MoveFirstToolTip = "Move First"
        Me.navLicense.MoveLastImage = CType(resources.GetObject("navLicense.MoveLastImage"), System.Drawing.Image)
        Me.navLicense.MoveLastToolTip = "Move Last"
        Me.navLicense.MoveNextImage = CType(resources.GetObject("navLicense.MoveNextImage"), System.Drawing.Image)
        Me.navLicense.MoveNextToolTip = "Move Next"
        Me.navLicense.MovePreviousImage = CType(resources.GetObject("navLicense.MovePreviousImage"), System.Drawing.Image)
        Me.navLicense.MovePreviousToolTip = "Move Previous"
        Me.navLicense.Name = "navLicense"
        Me.navLicense.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.navLicense.ReloadImage = CType(resources.GetObject("navLicense.ReloadImage"), System.Drawing.Image)
        Me.navLicense.ReloadToolTip = "Reload Data"
        Me.navLicense.SaveImage = CType(resources.GetObject("navLicense.SaveImage"), System.Drawing.Image)
        Me.navLicense.SaveToolTip = "Save Data"
        Me.navLicense.Visibility = Global.C1.Win.C1InputPanel.Visibility.Hidden
        '
        'sepLine
        '
        Me.sepLine.Height = 11
        Me.sepLine.Name = "sepLine"
        Me.sepLine.Width = 333
        '
        'lblLicenseReleaseDate
        '
        Me.lblLicenseReleaseDate.Name = "lblLicenseReleaseDate"
        Me.lblLicenseReleaseDate.Text = "License &Release Date:"
        Me.lblLicenseReleaseDate.Width = 135
        '
        'dtpLicenseReleaseDate
        '
        Me.dtpLicenseReleaseDate.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseReleaseDate", True))
        Me.dtpLicenseReleaseDate.Name = "dtpLicenseReleaseDate"
        Me.dtpLicenseReleaseDate.ToolTipText = "Datum, an die Lizenz erstellt wurde"
        '
        'lblLicenseLevel
        '
        Me.lblLicenseLevel.Name = "lblLicenseLevel"
        Me.lblLicenseLevel.Text = "L&icense Level:"
        Me.lblLicenseLevel.Width = 135
        '
        'txtLicenseLevel
        '
        Me.txtLicenseLevel.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseLevel", True))
        Me.txtLicenseLevel.Name = "txtLicenseLevel"
        Me.txtLicenseLevel.ToolTipText = "Lizenzstufe"
        Me.txtLicenseLevel.Width = 200
        '
        'lblLicenseBegin
        '
        Me.lblLicenseBegin.Name = "lblLicenseBegin"
        Me.lblLicenseBegin.Text = "License &Begin:"
        Me.lblLicenseBegin.Width = 135
        '
        'dtpLicenseBegin
        '
        Me.dtpLicenseBegin.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseBegin", True))
        Me.dtpLicenseBegin.Name = "dtpLicenseBegin"
        Me.dtpLicenseBegin.ToolTipText = "Datum des Beginns der Lizenz"
        '
        'lblLicenseEnd
        '
        Me.lblLicenseEnd.Name = "lblLicenseEnd"
        Me.lblLicenseEnd.Text = "License &End:"
        Me.lblLicenseEnd.Width = 135
        '
        'dtpLicenseEnd
        '
        Me.dtpLicenseEnd.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseEnd", True))
        Me.dtpLicenseEnd.Name = "dtpLicenseEnd"
        Me.dtpLicenseEnd.ToolTipText = "Datum des Endes der Lizenz"
        '
        'lblLicenseProviderAffiliation
        '
        Me.lblLicenseProviderAffiliation.Name = "lblLicenseProviderAffiliation"
        Me.lblLicenseProviderAffiliation.Text = "License &Provider Affiliation:"
        Me.lblLicenseProviderAffiliation.Width = 135
        '
        'txtLicenseProviderAffiliation
        '
        Me.txtLicenseProviderAffiliation.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseProviderAffiliation", True))
        Me.txtLicenseProviderAffiliation.Name = "txtLicenseProviderAffiliation"
        Me.txtLicenseProviderAffiliation.ReadOnly = True
        Me.txtLicenseProviderAffiliation.ToolTipText = "Festgelegt auf Elribex Consult"
        Me.txtLicenseProviderAffiliation.Width = 200
        '
        'lblLicenseHolderAffiliation
        '
        Me.lblLicenseHolderAffiliation.Name = "lblLicenseHolderAffiliation"
        Me.lblLicenseHolderAffiliation.Text = "License &Holder Affiliation:"
        Me.lblLicenseHolderAffiliation.Width = 135
        '
        'txtLicenseHolderAffiliation
        '
        Me.txtLicenseHolderAffiliation.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseHolderAffiliation", True))
        Me.txtLicenseHolderAffiliation.Name = "txtLicenseHolderAffiliation"
        Me.txtLicenseHolderAffiliation.ToolTipText = "Firma Lizenznehmer"
        Me.txtLicenseHolderAffiliation.Width = 200
        '
        'lblLicenseHolderPerson
        '
        Me.lblLicenseHolderPerson.Name = "lblLicenseHolderPerson"
        Me.lblLicenseHolderPerson.Text = "Li&cense Holder Person:"
        Me.lblLicenseHolderPerson.Width = 135
        '
        'txtLicenseHolderPerson
        '
        Me.txtLicenseHolderPerson.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseHolderPerson", True))
        Me.txtLicenseHolderPerson.Name = "txtLicenseHolderPerson"
        Me.txtLicenseHolderPerson.ToolTipText = "Person (in der Firma)"
        Me.txtLicenseHolderPerson.Width = 200
        '
        'lblLicenseHolderAddon
        '
        Me.lblLicenseHolderAddon.Name = "lblLicenseHolderAddon"
        Me.lblLicenseHolderAddon.Text = "License Holder &Addon:"
        Me.lblLicenseHolderAddon.Width = 135
        '
        'txtLicenseHolderAddon
        '
        Me.txtLicenseHolderAddon.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseHolderAddon", True))
        Me.txtLicenseHolderAddon.Name = "txtLicenseHolderAddon"
        Me.txtLicenseHolderAddon.ToolTipText = "Hinweis zur Lizenz, z. B. nur für den nicht-kommerziellen Gebrauch"
        Me.txtLicenseHolderAddon.Width = 200
        '
        'lblLicenseProviderPerson
        '
        Me.lblLicenseProviderPerson.Name = "lblLicenseProviderPerson"
        Me.lblLicenseProviderPerson.Text = "Lice&nse Provider Person:"
        Me.lblLicenseProviderPerson.Width = 135
        '
        'txtLicenseProviderPerson
        '
        Me.txtLicenseProviderPerson.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "LicenseProviderPerson", True))
        Me.txtLicenseProviderPerson.Name = "txtLicenseProviderPerson"
        Me.txtLicenseProviderPerson.ToolTipText = "Ihr Name"
        Me.txtLicenseProviderPerson.Width = 200
        '
        'lblProgramName
        '
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Text = "Pr&ogram Name:"
        Me.lblProgramName.Width = 135
        '
        'txtProgramName
        '
        Me.txtProgramName.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "ProgramName", True))
        Me.txtProgramName.Name = "txtProgramName"
        Me.txtProgramName.ToolTipText = "Name des Programms"
        Me.txtProgramName.Width = 200
        '
        'lblVersionnumberMain
        '
        Me.lblVersionnumberMain.Name = "lblVersionnumberMain"
        Me.lblVersionnumberMain.Text = "&Versionnumber Main:"
        Me.lblVersionnumberMain.Width = 135
        '
        'txtVersionnumberMain
        '
        Me.txtVersionnumberMain.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "VersionnumberMain", True))
        Me.txtVersionnumberMain.Name = "txtVersionnumberMain"
        Me.txtVersionnumberMain.ToolTipText = "Hauptversionsnummer (oder *, wenn die Lizenz für alle Versionen gelten soll)"
        Me.txtVersionnumberMain.Width = 200
        '
        'lblVersionnumbersub
        '
        Me.lblVersionnumbersub.Name = "lblVersionnumbersub"
        Me.lblVersionnumbersub.Text = "Ver&sionnumbersub:"
        Me.lblVersionnumbersub.Width = 135
        '
        'txtVersionnumbersub
        '
        Me.txtVersionnumbersub.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "Versionnumbersub", True))
        Me.txtVersionnumbersub.Name = "txtVersionnumbersub"
        Me.txtVersionnumbersub.ToolTipText = "Nebenversionsnummer (oder *, wenn die Lizenz für alle Nebenversionen gelten soll)"
        Me.txtVersionnumbersub.Width = 200
        '
        'lblVersionnumberRevision
        '
        Me.lblVersionnumberRevision.Name = "lblVersionnumberRevision"
        Me.lblVersionnumberRevision.Text = "Versionn&umber Revision:"
        Me.lblVersionnumberRevision.Width = 135
        '
        'txtVersionnumberRevision
        '
        Me.txtVersionnumberRevision.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "VersionnumberRevision", True))
        Me.txtVersionnumberRevision.Name = "txtVersionnumberRevision"
        Me.txtVersionnumberRevision.ToolTipText = "Revisionsnummer (oder *, wenn die Lizenz für alle Revisionen gelten soll)"
        Me.txtVersionnumberRevision.Width = 200
        '
        'lblVersion
        '
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.Width = 135
        '
        'txtVersion
        '
        Me.txtVersion.Break = Global.C1.Win.C1InputPanel.BreakType.Column
        Me.txtVersion.DataBindings.Add(New System.Windows.Forms.Binding("BoundValue", Me.LicenseBindingSource, "Version", True))
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.ToolTipText = "Ausgabefeld! zur Prüfung"
        Me.txtVersion.Width = 200
        '
        'LicenseBindingSource
        '
        Me.LicenseBindingSource.DataSource = GetType(Elribex.Foundation.Basics.License)
        '
        'inpbutOK
        '
        Me.inpbutOK.Name = "inpbutOK"
        Me.inpbutOK.Text = "Übernehmen"
        Me.inpbutOK.Width = 80
        '
        'inpbutCancel
        '
        Me.inpbutCancel.Name = "inpbutCancel"
        Me.inpbutCancel.Text = "Abbrechen"
        Me.inpbutCancel.Width = 80
        '
        'LicenseEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(461, 409)
        Me.Controls.Add(Me.C1InputPanel1)
        Me.Name = "LicenseEditor"
        Me.Text = "LicenseEditor"
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LicenseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1InputPanel1 As Global.C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents LicenseBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents hdrLicense As Global.C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents navLicense As Global.C1.Win.C1InputPanel.InputDataNavigator
    Friend WithEvents sepLine As Global.C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents lblLicenseReleaseDate As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents dtpLicenseReleaseDate As Global.C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents lblLicenseLevel As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseLevel As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblLicenseBegin As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents dtpLicenseBegin As Global.C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents lblLicenseEnd As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents dtpLicenseEnd As Global.C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents lblLicenseProviderAffiliation As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseProviderAffiliation As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblLicenseHolderAffiliation As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseHolderAffiliation As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblLicenseHolderPerson As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseHolderPerson As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblLicenseHolderAddon As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseHolderAddon As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblLicenseProviderPerson As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtLicenseProviderPerson As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblProgramName As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtProgramName As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblVersionnumberMain As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtVersionnumberMain As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblVersionnumbersub As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtVersionnumbersub As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblVersionnumberRevision As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtVersionnumberRevision As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblVersion As Global.C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtVersion As Global.C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpbutOK As Global.C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutCancel As Global.C1.Win.C1InputPanel.InputButton
End Class
End Namespace
