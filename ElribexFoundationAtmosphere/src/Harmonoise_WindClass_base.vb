' Serves as the base for the Harmonoise wind classes: each subclass supplies its number, name, 10
' m wind range and us value, and this base holds the instance's own wind speed in _u_10m.
' CreateInstance builds a subclass in three ways. It can take a speed, choosing the class by
' comparing the speed with each class's Shared maximum in turn, or it can take an enum member or
' an integer 1 to 9, in which case no speed is given. Only the speed-based overload sets _u_10m,
' and the chosen subclass constructor then range-checks it.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Public MustInherit Class Harmonoise_WindClass_base
    Implements IHarmonoise_WindClass_readonly

#Region "I_Wind"

    Public MustOverride ReadOnly Property number As Integer Implements IHarmonoise_WindClass_readonly.number
    Public MustOverride ReadOnly Property name As String Implements IHarmonoise_WindClass_readonly.name

    ''' <summary>
    ''' Stays Nothing when the class is chosen by enum member or number rather than by speed.
    ''' </summary>
    Protected _u_10m As PhysicalQuantityOfDouble_Velocity
    Public MustOverride ReadOnly Property min_u_10m As PhysicalQuantityOfDouble_Velocity Implements IHarmonoise_WindClass_readonly.min_u_10m
    Public MustOverride ReadOnly Property max_u_10m As PhysicalQuantityOfDouble_Velocity Implements IHarmonoise_WindClass_readonly.max_u_10m

    Public MustOverride ReadOnly Property us As PhysicalQuantityOfDouble_Velocity Implements IHarmonoise_WindClass_readonly.us

#End Region

#Region "Constructors"
    Protected Sub New()
        _u_10m = Nothing
    End Sub

    Protected Sub New(ByVal iu_10m As PhysicalQuantityOfDouble_Velocity)
        _u_10m = iu_10m
    End Sub
#End Region

#Region "Shared Functions"
    ''' <summary>
    ''' creates an instance of the class depending and parameterized with the given wind speed 
    ''' </summary>
    Public Shared Function CreateInstance(ByVal iu As PhysicalQuantityOfDouble_Velocity) As Harmonoise_WindClass_base
        ' The order of the tests matters: each branch assumes the earlier tests failed, so only
        ' upper limits are compared. For example, -7.0 is not below -10.0 but is below -6.0, so V2
        ' is built. Up to V4 the tests are strict, so a speed exactly on a boundary goes to the
        ' next class.
        If iu < Harmonoise_WindClass_V1.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V1(iu)
        ElseIf iu < Harmonoise_WindClass_V2.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V2(iu)
        ElseIf iu < Harmonoise_WindClass_V3.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V3(iu)
        ElseIf iu < Harmonoise_WindClass_V4.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V4(iu)
        ElseIf iu <= Harmonoise_WindClass_V5.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V5(iu)
        ElseIf iu <= Harmonoise_WindClass_V6.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V6(iu)
        ElseIf iu <= Harmonoise_WindClass_V7.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V7(iu)
        ElseIf iu <= Harmonoise_WindClass_V8.SharedMax_u_10m Then
            Return New Harmonoise_WindClass_V8(iu)
        Else
            ' Every speed above V8's maximum lands here, so the selection itself rejects no speed;
            ' only the V9 constructor's own checks can.
            Return New Harmonoise_WindClass_V9(iu)
        End If
    End Function
#End Region


    ''' <summary>
    ''' Builds a class without a speed; enum members outside V1 to V9 throw a plain Exception.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal i As HarmonoiseWindClass) As Harmonoise_WindClass_base
        Select Case i
            Case HarmonoiseWindClass.V1
                Return New Harmonoise_WindClass_V1()
            Case HarmonoiseWindClass.V2
                Return New Harmonoise_WindClass_V2()
            Case HarmonoiseWindClass.V3
                Return New Harmonoise_WindClass_V3()
            Case HarmonoiseWindClass.V4
                Return New Harmonoise_WindClass_V4()
            Case HarmonoiseWindClass.V5
                Return New Harmonoise_WindClass_V5()
            Case HarmonoiseWindClass.V6
                Return New Harmonoise_WindClass_V6()
            Case HarmonoiseWindClass.V7
                Return New Harmonoise_WindClass_V7()
            Case HarmonoiseWindClass.V8
                Return New Harmonoise_WindClass_V8()
            Case HarmonoiseWindClass.V9
                Return New Harmonoise_WindClass_V9()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function

    ''' <summary>
    ''' Uses the same mapping, keyed by class number 1 to 9; any other integer throws.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal i As Integer) As Harmonoise_WindClass_base
        Select Case i
            Case 1
                Return New Harmonoise_WindClass_V1()
            Case 2
                Return New Harmonoise_WindClass_V2()
            Case 3
                Return New Harmonoise_WindClass_V3()
            Case 4
                Return New Harmonoise_WindClass_V4()
            Case 5
                Return New Harmonoise_WindClass_V5()
            Case 6
                Return New Harmonoise_WindClass_V6()
            Case 7
                Return New Harmonoise_WindClass_V7()
            Case 8
                Return New Harmonoise_WindClass_V8()
            Case 9
                Return New Harmonoise_WindClass_V9()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function


End Class
