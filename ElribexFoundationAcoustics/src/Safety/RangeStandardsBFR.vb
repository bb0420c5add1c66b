' Range standard options: none, which is the zero default, or HSA.
Namespace Safety
Public Enum RangeStandardsBFR
    none
    HSA
End Enum

End Namespace
