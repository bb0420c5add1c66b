<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HelpViewer
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpViewer))
        Me.viwHelp = New C1.Win.FlexViewer.C1FlexViewer()
        Me.C1Editor1 = New C1.Win.C1Editor.C1Editor()
        Me.C1EditorToolStripMain1 = New C1.Win.C1Editor.ToolStrips.C1EditorToolStripMain()
        Me.C1WordDocument1 = New C1.C1Word.C1WordDocument()
        CType(Me.viwHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Editor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'viwHelp
        '
        Me.viwHelp.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.viwHelp.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.viwHelp.Location = New System.Drawing.Point(0, 0)
        Me.viwHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.viwHelp.Name = "viwHelp"
        Me.viwHelp.Size = New System.Drawing.Size(1649, 532)
        Me.viwHelp.TabIndex = 0
        '
        'C1Editor1
        '
        Me.C1Editor1.Location = New System.Drawing.Point(105, 693)
        Me.C1Editor1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.C1Editor1.MinimumSize = New System.Drawing.Size(298, 306)
        Me.C1Editor1.Name = "C1Editor1"
        Me.C1Editor1.Size = New System.Drawing.Size(457, 440)
        Me.C1Editor1.TabIndex = 1
        Me.C1Editor1.Xml = resources.GetString("C1Editor1.Xml")
        '
        'C1EditorToolStripMain1
        '
        Me.C1EditorToolStripMain1.Editor = Me.C1Editor1
        Me.C1EditorToolStripMain1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.C1EditorToolStripMain1.Location = New System.Drawing.Point(0, 0)
        Me.C1EditorToolStripMain1.Name = "C1EditorToolStripMain1"
        Me.C1EditorToolStripMain1.Size = New System.Drawing.Size(1820, 25)
        Me.C1EditorToolStripMain1.TabIndex = 2
        Me.C1EditorToolStripMain1.Text = "C1EditorToolStripMain1"
        '
        'C1WordDocument1
        '
        Me.C1WordDocument1.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.C1WordDocument1.Info.CreationTime = New Date(2022, 8, 8, 13, 16, 11, 408)
        Me.C1WordDocument1.Info.Keywords = New String(-1) {}
        '
        'HelpViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1820, 1382)
        Me.Controls.Add(Me.C1EditorToolStripMain1)
        Me.Controls.Add(Me.C1Editor1)
        Me.Controls.Add(Me.viwHelp)
        Me.Name = "HelpViewer"
        Me.Text = "HelpViewer"
        CType(Me.viwHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Editor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents viwHelp As C1.Win.FlexViewer.C1FlexViewer
    Friend WithEvents C1Editor1 As C1.Win.C1Editor.C1Editor
    Friend WithEvents C1EditorToolStripMain1 As C1.Win.C1Editor.ToolStrips.C1EditorToolStripMain
    Friend WithEvents C1WordDocument1 As C1.C1Word.C1WordDocument
End Class
