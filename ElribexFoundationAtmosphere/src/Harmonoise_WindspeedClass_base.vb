' Serves as the base for the Harmonoise wind-speed classes: each subclass supplies its number,
' name and 10 m speed range, and this base holds the instance's own speed in _v_10m.
' CreateInstance builds W1 to W5 in one of three ways: from a speed, by testing it against each
' class's Shared maximum in turn; from a HarmonoiseWindSpeedClass member; or from an integer 1 to
' 5. Only the speed-based overload sets _v_10m. The other two overloads leave it Nothing, and any
' unknown member or integer throws a plain Exception.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Public MustInherit Class Harmonoise_WindspeedClass_base
    Implements IHarmonoise_WindspeedClass_readonly

#Region "I_Wind"

    Public MustOverride ReadOnly Property number As Integer Implements IHarmonoise_WindspeedClass_readonly.number
    Public MustOverride ReadOnly Property name As String Implements IHarmonoise_WindspeedClass_readonly.name

    ''' <summary>
    ''' Stays Nothing when the class is chosen by enum member or number rather than by speed.
    ''' </summary>
    Protected _v_10m As PhysicalQuantityOfDouble_Velocity
    Public MustOverride ReadOnly Property min_v_10m As PhysicalQuantityOfDouble_Velocity Implements IHarmonoise_WindspeedClass_readonly.min_v_10m
    Public MustOverride ReadOnly Property max_v_10m As PhysicalQuantityOfDouble_Velocity Implements IHarmonoise_WindspeedClass_readonly.max_v_10m

#End Region


#Region "Constructors"
    Protected Sub New()
        _v_10m = Nothing
    End Sub

    Protected Sub New(ByVal iv_10m As PhysicalQuantityOfDouble_Velocity)
        _v_10m = iv_10m
    End Sub
#End Region


#Region "Shared Functions"
    ''' <summary>
    ''' creates an instance of the class depending and parameterized with the given wind speed 
    ''' </summary>
    Public Shared Function CreateInstance(ByVal iv As PhysicalQuantityOfDouble_Velocity) As Harmonoise_WindspeedClass_base
        ' Each branch assumes the earlier tests failed, so only upper limits are compared. All
        ' four tests are strict, so a speed exactly equal to a class's Shared maximum goes to the
        ' next class; for example, a speed equal to W1's maximum builds W2.
        If iv < Harmonoise_WindspeedClass_W1.SharedMax_v_10m Then
            Return New Harmonoise_WindspeedClass_W1(iv)
        ElseIf iv < Harmonoise_WindspeedClass_W2.SharedMax_v_10m Then
            Return New Harmonoise_WindspeedClass_W2(iv)
        ElseIf iv < Harmonoise_WindspeedClass_W3.SharedMax_v_10m Then
            Return New Harmonoise_WindspeedClass_W3(iv)
        ElseIf iv < Harmonoise_WindspeedClass_W4.SharedMax_v_10m Then
            Return New Harmonoise_WindspeedClass_W4(iv)
        Else
            Return New Harmonoise_WindspeedClass_W5(iv)
        End If
    End Function
#End Region


    ''' <summary>
    ''' Builds a class without a speed; enum members outside W1 to W5 throw.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal i As HarmonoiseWindSpeedClass) As Harmonoise_WindspeedClass_base
        Select Case i
            Case HarmonoiseWindSpeedClass.W1
                Return New Harmonoise_WindspeedClass_W1()
            Case HarmonoiseWindSpeedClass.W2
                Return New Harmonoise_WindspeedClass_W2()
            Case HarmonoiseWindSpeedClass.W3
                Return New Harmonoise_WindspeedClass_W3()
            Case HarmonoiseWindSpeedClass.W4
                Return New Harmonoise_WindspeedClass_W4()
            Case HarmonoiseWindSpeedClass.W5
                Return New Harmonoise_WindspeedClass_W5()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function

    ''' <summary>
    ''' Uses the same mapping, keyed by class number 1 to 5; any other integer throws "invalid input
    ''' type".
    ''' </summary>
    Public Shared Function CreateInstance(ByVal i As Integer) As Harmonoise_WindspeedClass_base
        Select Case i
            Case 1
                Return New Harmonoise_WindspeedClass_W1()
            Case 2
                Return New Harmonoise_WindspeedClass_W2()
            Case 3
                Return New Harmonoise_WindspeedClass_W3()
            Case 4
                Return New Harmonoise_WindspeedClass_W4()
            Case 5
                Return New Harmonoise_WindspeedClass_W5()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function


End Class
