' Load opens a PictureMarker form and starts a one-second timer. Each tick hides this start form.
Imports C1.C1Pdf
Imports C1.Win.FlexViewer
Imports GMap.NET.WindowsForms

Public Class ZenviTiaStart
    Private Sub ZenviTiaStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
        Timer1.Interval = 1000
        Dim frm As System.Windows.Forms.Control = New PictureMarker()
        frm.Show()
        frm.Focus()      'Bring it in the top
        ' Lets the new form paint before Load returns.
        Application.DoEvents()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Hide()
    End Sub
End Class
