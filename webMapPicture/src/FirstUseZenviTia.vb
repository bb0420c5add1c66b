' Shows a first-use help window with text loaded from an RTF file and a checkbox tied to the
' RepetitiveStartOfShoMa setting. The constructor copies the setting into DontShowAgain, Load
' shows it in the checkbox, and the close button saves the setting when the box is checked, then
' hides the form.
Imports System.IO

Public Class FirstUseZenviTia
    Sub New()
        DontShowAgain = My.Settings.RepetitiveStartOfShoMa

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub
    Property DontShowAgain As Boolean

    Private Sub FirstUseZenviTia_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.StartPosition = FormStartPosition.CenterParent

        Dim Ico As System.Drawing.Bitmap = My.Resources.fomaicoans_24
        Me.Icon = Drawing.Icon.FromHandle(Ico.GetHicon)
        ' The RTF file is read from a HilfeTexte folder beside the executable.
        C1Editor1.LoadRtf(Path.Combine(Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "HilfeTexte", "Erste.Benutzung.rtf"))
        chkDontShowAgain.Checked = DontShowAgain
        Me.Width = 700
        Me.Height = 600

        butClose.Focus()

    End Sub

    Private Sub butClose_Click(sender As Object, e As EventArgs) Handles butClose.Click

        If chkDontShowAgain.Checked Then
            My.Settings.RepetitiveStartOfShoMa = True
            My.Settings.Save()
        End If
        Me.Hide()

    End Sub
End Class
