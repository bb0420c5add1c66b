Namespace [Shared]
    ''' <summary>
    ''' Kinds of links of a web picture; the export gives Joomla weblinks their own paragraph.
    ''' </summary>
    Public Enum LinkTypeEnum
        external
        internal
        JoomlaWeblink
    End Enum
End Namespace
