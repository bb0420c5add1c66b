Imports C1.Win.C1InputPanel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputNumDialog
    Inherits ccBaseRibbonForm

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

    'Wird von Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.inpPanel = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblMaximum = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtMaximum = New C1.Win.C1InputPanel.InputTextBox()
        Me.lblMinimum = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtMinimum = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblDecimalplaces = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumDecimalplaces = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblStep = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumStep = New C1.Win.C1InputPanel.InputNumericBox()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inpPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inpPanel
        '
        Me.inpPanel.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inpPanel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inpPanel.Items.Add(Me.InputGroupHeader1)
        Me.inpPanel.Items.Add(Me.lblMaximum)
        Me.inpPanel.Items.Add(Me.inptxtMaximum)
        Me.inpPanel.Items.Add(Me.lblMinimum)
        Me.inpPanel.Items.Add(Me.inptxtMinimum)
        Me.inpPanel.Items.Add(Me.InputGroupHeader2)
        Me.inpPanel.Items.Add(Me.lblDecimalplaces)
        Me.inpPanel.Items.Add(Me.inpnumDecimalplaces)
        Me.inpPanel.Items.Add(Me.lblStep)
        Me.inpPanel.Items.Add(Me.inpnumStep)
        Me.inpPanel.Location = New System.Drawing.Point(0, 0)
        Me.inpPanel.Name = "inpPanel"
        Me.inpPanel.Size = New System.Drawing.Size(412, 153)
        Me.inpPanel.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inpPanel, "(default)")
        Me.inpPanel.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Gültigkeitsbereich der Eingabe"
        '
        'lblMaximum
        '
        Me.lblMaximum.Name = "lblMaximum"
        Me.lblMaximum.Text = "Maximaler Wert"
        '
        'inptxtMaximum
        '
        Me.inptxtMaximum.Name = "inptxtMaximum"
        Me.inptxtMaximum.ReadOnly = True
        '
        'lblMinimum
        '
        Me.lblMinimum.Name = "lblMinimum"
        Me.lblMinimum.Text = "Minimaler Wert"
        '
        'inptxtMinimum
        '
        Me.inptxtMinimum.Name = "inptxtMinimum"
        Me.inptxtMinimum.ReadOnly = True
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Einstellungen"
        '
        'lblDecimalplaces
        '
        Me.lblDecimalplaces.Name = "lblDecimalplaces"
        Me.lblDecimalplaces.Text = "Anzahl der Dezimalstellen"
        '
        'inpnumDecimalplaces
        '
        Me.inpnumDecimalplaces.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumDecimalplaces.Name = "inpnumDecimalplaces"
        '
        'lblStep
        '
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Text = "Schrittweite"
        '
        'inpnumStep
        '
        Me.inpnumStep.Name = "inpnumStep"
        Me.inpnumStep.ReadOnly = True
        '
        'InputNumDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 153)
        Me.Controls.Add(Me.inpPanel)
        Me.Name = "InputNumDialog"
        Me.Text = "InputNumDialog"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inpPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inpPanel As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblMaximum As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtMaximum As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblMinimum As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtMinimum As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblDecimalplaces As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumDecimalplaces As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblStep As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumStep As C1.Win.C1InputPanel.InputNumericBox
End Class
