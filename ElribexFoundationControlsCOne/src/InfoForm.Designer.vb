<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoForm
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
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panInfo = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.suplblInfo = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.panCommand = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.butClose = New C1.Win.C1Input.C1Button()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panInfo.SuspendLayout()
        Me.panCommand.SuspendLayout()
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'conMain
        '
        Me.conMain.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.White
        Me.conMain.CollapsingCueColor = System.Drawing.Color.Black
        Me.conMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderHeight = 27
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.MinimumSize = New System.Drawing.Size(400, 400)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panInfo)
        Me.conMain.Panels.Add(Me.panCommand)
        Me.conMain.Size = New System.Drawing.Size(800, 450)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panInfo
        '
        Me.panInfo.Controls.Add(Me.suplblInfo)
        Me.panInfo.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panInfo.Location = New System.Drawing.Point(0, 0)
        Me.panInfo.Name = "panInfo"
        Me.panInfo.Size = New System.Drawing.Size(596, 450)
        Me.panInfo.SizeRatio = 74.874R
        Me.panInfo.TabIndex = 0
        Me.panInfo.Width = 596
        '
        'suplblInfo
        '
        Me.suplblInfo.AutoSize = True
        Me.suplblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.suplblInfo.Location = New System.Drawing.Point(0, 0)
        Me.suplblInfo.Name = "suplblInfo"
        Me.suplblInfo.Size = New System.Drawing.Size(596, 450)
        Me.suplblInfo.TabIndex = 1
        Me.suplblInfo.Text = "Dies ist der <br> Text mit Umbruch"
        Me.ThemeController.SetTheme(Me.suplblInfo, "(default)")
        Me.suplblInfo.UseMnemonic = True
        '
        'panCommand
        '
        Me.panCommand.Controls.Add(Me.butClose)
        Me.panCommand.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panCommand.KeepRelativeSize = False
        Me.panCommand.Location = New System.Drawing.Point(600, 0)
        Me.panCommand.MinWidth = 200
        Me.panCommand.Name = "panCommand"
        Me.panCommand.Resizable = False
        Me.panCommand.Size = New System.Drawing.Size(200, 450)
        Me.panCommand.TabIndex = 1
        Me.panCommand.Width = 200
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(20, 12)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(168, 46)
        Me.butClose.TabIndex = 0
        Me.butClose.Text = "Schließen"
        Me.ThemeController.SetTheme(Me.butClose, "(default)")
        Me.butClose.UseVisualStyleBackColor = True
        Me.butClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'InfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.conMain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "InfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InfoForm"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panInfo.ResumeLayout(False)
        Me.panInfo.PerformLayout()
        Me.panCommand.ResumeLayout(False)
        CType(Me.butClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panInfo As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents suplblInfo As C1.Win.C1SuperTooltip.C1SuperLabel
    Friend WithEvents panCommand As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents butClose As C1.Win.C1Input.C1Button
End Class
