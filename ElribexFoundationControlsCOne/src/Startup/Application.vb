Namespace Startup

    ''' <summary>
    ''' What a program tells its main window (ApplicationForm, ccEditorBase) and its timed splash
    ''' (StartForm): the product name, the splash picture and how long the splash stays (ms).
    ''' </summary>
    Public Class Application

        Public Property ProductName As String = ""

        Public Property IntroBMP As System.Drawing.Bitmap = Nothing

        Public Property VisibilityTimePeriod As Integer = 1000

    End Class

End Namespace
