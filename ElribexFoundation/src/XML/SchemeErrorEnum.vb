' Result codes for XML scheme handling; OK is 0, the default value.
Namespace XML


    Public Enum SchemeErrorEnum
        OK
        OKWithCorrection
        NoEndTag
        WriteError
        ReadError
        ValueRangeViolation
        WriteFileOpenError
        ReadFileOpenError
    End Enum
End Namespace
