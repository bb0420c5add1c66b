Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NamingEditor
    Inherits Global.Elribex.Foundation.Controls.COne.Editors.ccEditorBase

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
        Me.inppanNaming = New C1.Win.C1InputPanel.C1InputPanel()
        Me.lblName = New C1.Win.C1InputPanel.InputLabel()
        Me.itbName = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.lblBeschreibung = New C1.Win.C1InputPanel.InputLabel()
        Me.itbBeschreibung = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputSeparator2 = New C1.Win.C1InputPanel.InputSeparator()
        Me.lblBemerkung = New C1.Win.C1InputPanel.InputLabel()
        Me.itbBemerkung = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputSeparator3 = New C1.Win.C1InputPanel.InputSeparator()
        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panContent.SuspendLayout()
        CType(Me.inppanNaming, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'appRibbon
        '
        Me.appRibbon.Size = New System.Drawing.Size(638, 146)
        '
        'conMain
        '
        Me.conMain.Size = New System.Drawing.Size(638, 287)
        '
        'panNavigation
        '
        Me.panNavigation.Location = New System.Drawing.Point(0, 21)
        Me.panNavigation.Size = New System.Drawing.Size(188, 266)
        Me.panNavigation.SizeRatio = 29.653R
        Me.panNavigation.Width = 188
        '
        'panProperties
        '
        Me.panProperties.Height = 287
        Me.panProperties.Location = New System.Drawing.Point(598, 21)
        Me.panProperties.Size = New System.Drawing.Size(40, 266)
        '
        'panContent
        '
        Me.panContent.Controls.Add(Me.inppanNaming)
        Me.panContent.Location = New System.Drawing.Point(192, 21)
        Me.panContent.Size = New System.Drawing.Size(402, 266)
        Me.panContent.SizeRatio = 90.95R
        Me.panContent.Width = 402
        '
        'inppanNaming
        '
        Me.inppanNaming.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanNaming.Items.Add(Me.lblName)
        Me.inppanNaming.Items.Add(Me.itbName)
        Me.inppanNaming.Items.Add(Me.InputSeparator1)
        Me.inppanNaming.Items.Add(Me.lblBeschreibung)
        Me.inppanNaming.Items.Add(Me.itbBeschreibung)
        Me.inppanNaming.Items.Add(Me.InputSeparator2)
        Me.inppanNaming.Items.Add(Me.lblBemerkung)
        Me.inppanNaming.Items.Add(Me.itbBemerkung)
        Me.inppanNaming.Items.Add(Me.InputSeparator3)
        Me.inppanNaming.Location = New System.Drawing.Point(8, 33)
        Me.inppanNaming.Name = "inppanNaming"
        Me.inppanNaming.Size = New System.Drawing.Size(400, 150)
        Me.inppanNaming.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Name"
        '
        'itbName
        '
        Me.itbName.Name = "itbName"
        Me.itbName.Width = 190
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Name = "InputSeparator1"
        '
        'lblBeschreibung
        '
        Me.lblBeschreibung.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblBeschreibung.Name = "lblBeschreibung"
        Me.lblBeschreibung.Text = "Beschreibung"
        '
        'itbBeschreibung
        '
        Me.itbBeschreibung.Name = "itbBeschreibung"
        Me.itbBeschreibung.Width = 190
        '
        'InputSeparator2
        '
        Me.InputSeparator2.Name = "InputSeparator2"
        '
        'lblBemerkung
        '
        Me.lblBemerkung.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Text = "Bemerkungen"
        '
        'itbBemerkung
        '
        Me.itbBemerkung.Name = "itbBemerkung"
        Me.itbBemerkung.Width = 191
        '
        'InputSeparator3
        '
        Me.InputSeparator3.Name = "InputSeparator3"
        '
        'NamingEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(638, 433)
        Me.Name = "NamingEdit"
        Me.Text = "NamingEdit"
        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panContent.ResumeLayout(False)
        CType(Me.inppanNaming, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents inppanNaming As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents lblName As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents itbName As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblBeschreibung As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents itbBeschreibung As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblBemerkung As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents itbBemerkung As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputSeparator3 As C1.Win.C1InputPanel.InputSeparator
End Class
End Namespace
