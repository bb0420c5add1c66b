Namespace WAV
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChannelResults
    Inherits COne.ccBaseRibbonForm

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
        Me.inppanResult = New C1.Win.C1InputPanel.C1InputPanel
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtE = New C1.Win.C1InputPanel.InputTextBox
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtLE = New C1.Win.C1InputPanel.InputTextBox
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtPPeak = New C1.Win.C1InputPanel.InputTextBox
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtLPeak = New C1.Win.C1InputPanel.InputTextBox
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtT10dB = New C1.Win.C1InputPanel.InputTextBox
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel
        Me.inptxtPfanderNP = New C1.Win.C1InputPanel.InputTextBox
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inppanResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inppanResult
        '
        Me.inppanResult.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanResult.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanResult.Items.Add(Me.InputGroupHeader1)
        Me.inppanResult.Items.Add(Me.InputLabel1)
        Me.inppanResult.Items.Add(Me.inptxtE)
        Me.inppanResult.Items.Add(Me.InputLabel2)
        Me.inppanResult.Items.Add(Me.inptxtLE)
        Me.inppanResult.Items.Add(Me.InputGroupHeader2)
        Me.inppanResult.Items.Add(Me.InputLabel3)
        Me.inppanResult.Items.Add(Me.inptxtPPeak)
        Me.inppanResult.Items.Add(Me.InputLabel5)
        Me.inppanResult.Items.Add(Me.inptxtLPeak)
        Me.inppanResult.Items.Add(Me.InputGroupHeader3)
        Me.inppanResult.Items.Add(Me.InputLabel4)
        Me.inppanResult.Items.Add(Me.inptxtT10dB)
        Me.inppanResult.Items.Add(Me.InputLabel6)
        Me.inppanResult.Items.Add(Me.inptxtPfanderNP)
        Me.inppanResult.Location = New System.Drawing.Point(0, 0)
        Me.inppanResult.Name = "inppanResult"
        Me.inppanResult.Size = New System.Drawing.Size(230, 352)
        Me.inppanResult.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanResult, "(default)")
        Me.inppanResult.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Exposition"
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 100
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "E"
        '
        'inptxtE
        '
        Me.inptxtE.Name = "inptxtE"
        Me.inptxtE.ReadOnly = True
        Me.inptxtE.WordWrap = False
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 100
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "L_E"
        '
        'inptxtLE
        '
        Me.inptxtLE.Name = "inptxtLE"
        Me.inptxtLE.ReadOnly = True
        Me.inptxtLE.WordWrap = False
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Spitzenschalldruck"
        '
        'InputLabel3
        '
        Me.InputLabel3.ElementWidth = 100
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "p_peak"
        '
        'inptxtPPeak
        '
        Me.inptxtPPeak.Name = "inptxtPPeak"
        Me.inptxtPPeak.ReadOnly = True
        Me.inptxtPPeak.WordWrap = False
        '
        'InputLabel5
        '
        Me.InputLabel5.ElementWidth = 100
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "L_p,peak"
        '
        'inptxtLPeak
        '
        Me.inptxtLPeak.Name = "inptxtLPeak"
        Me.inptxtLPeak.ReadOnly = True
        Me.inptxtLPeak.WordWrap = False
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Pfander"
        '
        'InputLabel4
        '
        Me.InputLabel4.ElementWidth = 100
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "t_W"
        '
        'inptxtT10dB
        '
        Me.inptxtT10dB.Name = "inptxtT10dB"
        Me.inptxtT10dB.ReadOnly = True
        Me.inptxtT10dB.WordWrap = False
        '
        'InputLabel6
        '
        Me.InputLabel6.ElementWidth = 100
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "N_P"
        '
        'inptxtPfanderNP
        '
        Me.inptxtPfanderNP.Name = "inptxtPfanderNP"
        '
        'ChannelResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(230, 352)
        Me.Controls.Add(Me.inppanResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ChannelResults"
        Me.Text = "ChannelResults"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inppanResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inppanResult As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtPPeak As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLPeak As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtT10dB As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtPfanderNP As C1.Win.C1InputPanel.InputTextBox
End Class
End Namespace
