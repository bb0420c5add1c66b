<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesignEdit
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
        Me.inppanDesign = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpcmbDesign = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpbutApply = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutCancel = New C1.Win.C1InputPanel.InputButton()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inppanDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inppanDesign
        '
        Me.inppanDesign.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanDesign.DesignScaleFactor = 1.5!
        Me.inppanDesign.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanDesign.Items.Add(Me.InputGroupHeader1)
        Me.inppanDesign.Items.Add(Me.inpcmbDesign)
        Me.inppanDesign.Items.Add(Me.inpbutApply)
        Me.inppanDesign.Items.Add(Me.inpbutCancel)
        Me.inppanDesign.Location = New System.Drawing.Point(-4, 2)
        Me.inppanDesign.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.inppanDesign.Name = "inppanDesign"
        Me.inppanDesign.Size = New System.Drawing.Size(384, 135)
        Me.inppanDesign.TabIndex = 0
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Designs"
        '
        'inpcmbDesign
        '
        Me.inpcmbDesign.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbDesign.Name = "inpcmbDesign"
        Me.inpcmbDesign.Width = 230
        '
        'inpbutApply
        '
        Me.inpbutApply.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutApply.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.Status_Busy_S
        Me.inpbutApply.Name = "inpbutApply"
        Me.inpbutApply.Text = "Anwenden"
        '
        'inpbutCancel
        '
        Me.inpbutCancel.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutCancel.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.inpbutCancel.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.Stop_SmallImage
        Me.inpbutCancel.Name = "inpbutCancel"
        Me.inpbutCancel.Text = "Abbrechen"
        '
        'DesignEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(386, 136)
        Me.Controls.Add(Me.inppanDesign)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "DesignEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inppanDesign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inppanDesign As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpcmbDesign As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpbutApply As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutCancel As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
End Class
