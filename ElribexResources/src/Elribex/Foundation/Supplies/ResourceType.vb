Namespace Global.Elribex.Foundation.Supplies
    ''' <summary>
    ''' Kind of picture source that Iconing finds in a resource or in an entry of a resource archive.
    ''' </summary>
    Public Enum ResourceType
        unknown
        svg
        CCIcon
        multipleResolution
        Icon
        EncapsulatedBitmap
    End Enum
End Namespace
