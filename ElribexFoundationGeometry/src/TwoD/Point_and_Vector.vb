' Shared checks for points and vectors that work only through their x and y.
Namespace TwoD

Public Module Point_and_Vector

    ''' <summary>
    ''' Returns True only when both coordinates are finite numbers.
    ''' </summary>
    Public Function IsValid(pv As IPoint_and_Vector) As Boolean
        Dim result As Boolean = True
        If Double.IsInfinity(pv.x) OrElse Double.IsInfinity(pv.y) OrElse Double.IsNaN(pv.x) OrElse Double.IsNaN(pv.y) Then
            result = False
        End If
        Return result
    End Function

    Public Function GetAngleReOrigin(pt As IPoint_and_Vector) As Double
        Return Math.Atan2(pt.y, pt.x)
    End Function

End Module

End Namespace
