Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SimplePointEdit
    Inherits Global.Elribex.Foundation.Controls.COne.ccBaseRibbonForm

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
        Me.C1InputPanel1 = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumX = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumY = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumZ = New C1.Win.C1InputPanel.InputNumericBox()
        Me.C1Button1 = New C1.Win.C1Input.C1Button()
        Me.C1Button2 = New C1.Win.C1Input.C1Button()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1InputPanel1
        '
        Me.C1InputPanel1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.C1InputPanel1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.C1InputPanel1.Items.Add(Me.InputLabel1)
        Me.C1InputPanel1.Items.Add(Me.inpnumX)
        Me.C1InputPanel1.Items.Add(Me.InputLabel2)
        Me.C1InputPanel1.Items.Add(Me.inpnumY)
        Me.C1InputPanel1.Items.Add(Me.InputLabel3)
        Me.C1InputPanel1.Items.Add(Me.inpnumZ)
        Me.C1InputPanel1.Location = New System.Drawing.Point(12, 12)
        Me.C1InputPanel1.Name = "C1InputPanel1"
        Me.C1InputPanel1.Size = New System.Drawing.Size(130, 83)
        Me.C1InputPanel1.TabIndex = 0
        Me.ThemeController.SetTheme(Me.C1InputPanel1, "(default)")
        Me.C1InputPanel1.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "x"
        '
        'inpnumX
        '
        Me.inpnumX.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.inpnumX.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.inpnumX.Name = "inpnumX"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "y"
        '
        'inpnumY
        '
        Me.inpnumY.Name = "inpnumY"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "z"
        '
        'inpnumZ
        '
        Me.inpnumZ.Name = "inpnumZ"
        '
        'C1Button1
        '
        Me.C1Button1.Location = New System.Drawing.Point(148, 12)
        Me.C1Button1.Name = "C1Button1"
        Me.C1Button1.Size = New System.Drawing.Size(88, 25)
        Me.C1Button1.TabIndex = 1
        Me.C1Button1.Text = "Übernehmen"
        Me.ThemeController.SetTheme(Me.C1Button1, "(default)")
        Me.C1Button1.UseVisualStyleBackColor = True
        Me.C1Button1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1Button2
        '
        Me.C1Button2.Location = New System.Drawing.Point(148, 43)
        Me.C1Button2.Name = "C1Button2"
        Me.C1Button2.Size = New System.Drawing.Size(88, 25)
        Me.C1Button2.TabIndex = 2
        Me.C1Button2.Text = "Abbrechen"
        Me.ThemeController.SetTheme(Me.C1Button2, "(default)")
        Me.C1Button2.UseVisualStyleBackColor = True
        Me.C1Button2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'SimplePointEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(248, 105)
        Me.Controls.Add(Me.C1Button2)
        Me.Controls.Add(Me.C1Button1)
        Me.Controls.Add(Me.C1InputPanel1)
        Me.Name = "SimplePointEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PointEdit"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Button2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1InputPanel1 As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents C1Button1 As C1.Win.C1Input.C1Button
    Friend WithEvents inpnumX As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumY As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumZ As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents C1Button2 As C1.Win.C1Input.C1Button
End Class
End Namespace
