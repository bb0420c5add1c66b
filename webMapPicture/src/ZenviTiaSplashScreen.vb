Imports C1.Win.C1Input

Public NotInheritable Class ZenviTiaSplashScreen

    Private Sub ZenviTiaSplashScreen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        lblFolder.BackColor = Color.Transparent
        lblProgress.BackColor = Color.Transparent

        lblProgress.ForeColor = Color.DarkGoldenrod
        lblFolder.ForeColor = Color.DarkGoldenrod

        lblProgress.Value = ""
        lblFolder.Value = ""
        lblProgress.AutoSize = True

        ' 218,165,32 is Color.Goldenrod, a lighter shade than the DarkGoldenrod labels.
        Copyright.ForeColor = Color.FromArgb(218, 165, 32)
        Version.ForeColor = Color.FromArgb(218, 165, 32)

        ' Set title.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' If there is no title, this uses the assembly name without any text after its last
            ' dot.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = "Version  " & My.Application.Info.Version.Major.ToString() & "." & My.Application.Info.Version.Minor.ToString() & "." & My.Application.Info.Version.Build.ToString()

        Version.BringToFront()
        Copyright.Text = My.Application.Info.Copyright & ", J. Example"
        Button1.BackColor = Color.FromArgb(218, 165, 32)
        Button1.ForeColor = Color.FromArgb(255, 255, 255)

    End Sub

    Public Sub ShowOK()
        Button1.Visible = True
        Button1.BringToFront()
        ' Refresh paints the button right away, even before the message loop runs again.
        Button1.Refresh()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
