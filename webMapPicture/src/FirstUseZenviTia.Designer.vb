<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirstUseZenviTia
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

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
        Me.chkDontShowAgain = New C1.Win.C1Input.C1CheckBox()
        Me.butClose = New C1.Win.C1Input.C1Button()
        Me.C1Editor1 = New C1.Win.C1Editor.C1Editor()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDontShowAgain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Editor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDontShowAgain
        '
        Me.chkDontShowAgain.BackColor = System.Drawing.Color.Transparent
        Me.chkDontShowAgain.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.chkDontShowAgain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDontShowAgain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkDontShowAgain.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDontShowAgain.ForeColor = System.Drawing.Color.Black
        Me.chkDontShowAgain.Location = New System.Drawing.Point(0, 942)
        Me.chkDontShowAgain.Name = "chkDontShowAgain"
        Me.chkDontShowAgain.Padding = New System.Windows.Forms.Padding(4, 1, 1, 1)
        Me.chkDontShowAgain.Size = New System.Drawing.Size(1417, 62)
        Me.chkDontShowAgain.TabIndex = 1
        Me.chkDontShowAgain.Text = "Diese Informationen beim Start nicht mehr anzeigen"
        Me.ThemeController.SetTheme(Me.chkDontShowAgain, "(default)")
        Me.chkDontShowAgain.UseVisualStyleBackColor = True
        Me.chkDontShowAgain.Value = Nothing
        Me.chkDontShowAgain.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'butClose
        '
        Me.butClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.butClose.Location = New System.Drawing.Point(0, 873)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(1417, 69)
        Me.butClose.TabIndex = 2
        Me.butClose.Text = "Schließen"
        Me.ThemeController.SetTheme(Me.butClose, "(default)")
        Me.butClose.UseVisualStyleBackColor = True
        Me.butClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1Editor1
        '
        Me.C1Editor1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.C1Editor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Editor1.ForeColor = System.Drawing.Color.Black
        Me.C1Editor1.Location = New System.Drawing.Point(0, 0)
        Me.C1Editor1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.C1Editor1.MinimumSize = New System.Drawing.Size(298, 306)
        Me.C1Editor1.Name = "C1Editor1"
        Me.C1Editor1.Size = New System.Drawing.Size(1417, 873)
        Me.C1Editor1.TabIndex = 3
        Me.ThemeController.SetTheme(Me.C1Editor1, "(default)")
        '
        'FirstUseZenviTia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1417, 1004)
        Me.Controls.Add(Me.C1Editor1)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.chkDontShowAgain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "FirstUseZenviTia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hinweise zum ersten Start von ZenviTia"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDontShowAgain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Editor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtText As C1.Win.C1Input.C1TextBox
    Friend WithEvents chkDontShowAgain As C1.Win.C1Input.C1CheckBox
    Friend WithEvents butClose As C1.Win.C1Input.C1Button
    Friend WithEvents C1Editor1 As C1.Win.C1Editor.C1Editor
End Class
