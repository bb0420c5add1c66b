Imports Elribex.Foundation.Controls.COne
Namespace Global.Elribex.Foundation.Controls
Namespace COne
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileSelectSpecial
    Inherits System.Windows.Forms.Form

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
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panFiles = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.panButtons = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdFiles = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.butOk = New C1.Win.C1Input.C1Button()
        Me.butCancel = New C1.Win.C1Input.C1Button()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panFiles.SuspendLayout()
        Me.panButtons.SuspendLayout()
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'conMain
        '
        Me.conMain.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.conMain.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.conMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panFiles)
        Me.conMain.Panels.Add(Me.panButtons)
        Me.conMain.Size = New System.Drawing.Size(1023, 998)
        Me.conMain.TabIndex = 0
        '
        'panFiles
        '
        Me.panFiles.Controls.Add(Me.grdFiles)
        Me.panFiles.Height = 865
        Me.panFiles.Location = New System.Drawing.Point(0, 21)
        Me.panFiles.Name = "panFiles"
        Me.panFiles.Size = New System.Drawing.Size(1023, 844)
        Me.panFiles.SizeRatio = 86.996R
        Me.panFiles.TabIndex = 0
        Me.panFiles.Text = "Datei auswählen"
        '
        'panButtons
        '
        Me.panButtons.Controls.Add(Me.butCancel)
        Me.panButtons.Controls.Add(Me.butOk)
        Me.panButtons.Height = 129
        Me.panButtons.KeepRelativeSize = False
        Me.panButtons.Location = New System.Drawing.Point(0, 869)
        Me.panButtons.Name = "panButtons"
        Me.panButtons.Size = New System.Drawing.Size(1023, 129)
        Me.panButtons.TabIndex = 1
        '
        'grdFiles
        '
        Me.grdFiles.ColumnInfo = "10,1,0,0,0,140,Columns:"
        Me.grdFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFiles.Location = New System.Drawing.Point(0, 0)
        Me.grdFiles.Name = "grdFiles"
        Me.grdFiles.Rows.DefaultSize = 28
        Me.grdFiles.Size = New System.Drawing.Size(1023, 844)
        Me.grdFiles.TabIndex = 0
        '
        'butOk
        '
        Me.butOk.Location = New System.Drawing.Point(12, 14)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(155, 43)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "Auswählen"
        Me.butOk.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(173, 14)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(156, 42)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'FileSelectSpecial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 998)
        Me.Controls.Add(Me.conMain)
        Me.Name = "FileSelectSpecial"
        Me.Text = "FileSelectSpecial"
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panFiles.ResumeLayout(False)
        Me.panButtons.ResumeLayout(False)
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panFiles As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents grdFiles As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panButtons As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents butCancel As C1.Win.C1Input.C1Button
    Friend WithEvents butOk As C1.Win.C1Input.C1Button
End Class
End Namespace
End Namespace
