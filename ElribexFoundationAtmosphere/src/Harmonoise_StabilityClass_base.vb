''' <summary>
''' Describes a Harmonoise stability class: each subclass supplies its number, name, daytime and
''' nighttime flags, and a cloud-cover range in octas. The constructor is Protected, so instances
''' come from a subclass or from CreateInstance. The two CreateInstance overloads map either a
''' HarmonoiseStabilityClass member or an integer 1 to 5 onto S1 to S5, in order. Any other value
''' throws a plain Exception with the message "invalid input type".
''' </summary>
Public MustInherit Class Harmonoise_StabilityClass_base
    Implements IHarmonoise_StabilityClass_readonly


#Region "I_Stability"

    Public MustOverride ReadOnly Property number As Integer Implements IHarmonoise_StabilityClass_readonly.number
    Public MustOverride ReadOnly Property name As String Implements IHarmonoise_StabilityClass_readonly.name

    Public MustOverride ReadOnly Property daytime As Boolean Implements IHarmonoise_StabilityClass_readonly.daytime
    Public MustOverride ReadOnly Property nighttime As Boolean Implements IHarmonoise_StabilityClass_readonly.nighttime

#End Region

#Region "Cloudcover"
    Public MustOverride ReadOnly Property min_cloudcover_in_octas As Integer Implements IHarmonoise_StabilityClass_readonly.min_cloudcover_in_octas
    Public MustOverride ReadOnly Property max_cloudcover_in_octas As Integer Implements IHarmonoise_StabilityClass_readonly.max_cloudcover_in_octas
#End Region

#Region "Constructors"
    Protected Sub New()
    End Sub
#End Region


#Region "Shared Functions"
    Public Shared Function CreateInstance(ByVal i As HarmonoiseStabilityClass) As Harmonoise_StabilityClass_base
        Select Case i
            Case HarmonoiseStabilityClass.S1
                Return New Harmonoise_StabilityClass_S1()
            Case HarmonoiseStabilityClass.S2
                Return New Harmonoise_StabilityClass_S2()
            Case HarmonoiseStabilityClass.S3
                Return New Harmonoise_StabilityClass_S3()
            Case HarmonoiseStabilityClass.S4
                Return New Harmonoise_StabilityClass_S4()
            Case HarmonoiseStabilityClass.S5
                Return New Harmonoise_StabilityClass_S5()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function

    Public Shared Function CreateInstance(ByVal i As Integer) As Harmonoise_StabilityClass_base
        Select Case i
            Case 1
                Return New Harmonoise_StabilityClass_S1()
            Case 2
                Return New Harmonoise_StabilityClass_S2()
            Case 3
                Return New Harmonoise_StabilityClass_S3()
            Case 4
                Return New Harmonoise_StabilityClass_S4()
            Case 5
                Return New Harmonoise_StabilityClass_S5()
            Case Else
                Throw New Exception("invalid input type")
        End Select
    End Function
#End Region


End Class
