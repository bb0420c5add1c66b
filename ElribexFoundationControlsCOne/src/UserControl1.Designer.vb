<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.C1CheckBox1 = New C1.Win.C1Input.C1CheckBox()
        CType(Me.C1CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1CheckBox1
        '
        Me.C1CheckBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1CheckBox1.Location = New System.Drawing.Point(48, 40)
        Me.C1CheckBox1.Name = "C1CheckBox1"
        Me.C1CheckBox1.Size = New System.Drawing.Size(57, 56)
        Me.C1CheckBox1.TabIndex = 0
        Me.C1CheckBox1.Text = "C1CheckBox1"
        Me.C1CheckBox1.UseVisualStyleBackColor = True
        Me.C1CheckBox1.Value = Nothing
        '
        'UserControl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.C1CheckBox1)
        Me.Name = "UserControl1"
        CType(Me.C1CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents C1CheckBox1 As C1.Win.C1Input.C1CheckBox
End Class
