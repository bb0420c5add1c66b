Namespace Global.Elribex.Foundation.XML

    ''' <summary>
    ''' The messages written while XML catalogues and files are read, checked and written; shown by
    ''' XMLLoggerViewer.
    ''' </summary>
    Public Class XMLLogging

        Public ReadOnly Property Messages As New List(Of XMLLoggingMessage)

    End Class

    ''' <summary>
    ''' One log entry: running number, kind, text, and where it arose (file, root element, element,
    ''' context) and when.
    ''' </summary>
    Public Class XMLLoggingMessage

        Public Property Index As Integer
        Public Property LogType As XMLLoggingLogType = XMLLoggingLogType.unset
        Public Property Message As String = ""
        Public Property Context As String = ""
        Public Property Element As String = ""
        Public Property RootElement As String = ""
        Public Property Filename As String = ""
        Public Property TimeInstant As DateTime = DateTime.Now

    End Class

End Namespace
