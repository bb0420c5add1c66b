''' <summary>
''' Entry point that enables visual styles and runs PictureMarker as the main form.
''' </summary>
Public Class ZenviTiaStarter
    <STAThread>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Application.Run(New PictureMarker())
    End Sub

End Class
