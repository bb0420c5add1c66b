' Kind of XML file action; none is 0, the default.
Namespace XML
    Public Enum XMLFileAction
        none
        Read
        Write
    End Enum
End Namespace
