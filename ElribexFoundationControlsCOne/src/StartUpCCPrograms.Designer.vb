<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartUpCCPrograms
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
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartUpCCPrograms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.ControlBox = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartUpCCPrograms"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents conStartUp As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panHeader As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panStart As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panStandard As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panUser As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents tobarTop As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdShowStartList As C1.Win.C1Input.C1Button
    Friend WithEvents cmdSelectTheme As C1.Win.C1Input.C1Button
    Friend WithEvents cmdApplicationInfo As C1.Win.C1Input.C1Button
End Class
