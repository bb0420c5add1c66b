' Categories of XML log entries; unset is 0, the default value.
Namespace XML
    Public Enum XMLLoggingLogType
        unset
        [Error]
        Information
        DeepXMLError
    End Enum
End Namespace
