Option Strict On
Option Explicit On

Namespace XML

    ''' <summary>
    ''' Tells XMLRangeRestrictedValue whether Min and Max themselves are accepted values.
    ''' </summary>
    Public Class XMLRangeBoundsRules
        Public Property IncludeMin As Boolean = False
        Public Property IncludeMax As Boolean = False
    End Class
End Namespace
