Imports Elribex.Foundation.Basics
Namespace Global.Elribex.Foundation.Acoustics


    ''' <summary>
    ''' Common values for 
    ''' the definition of acoustic units
    ''' </summary>
    ''' <remarks></remarks>
    Public Module ReferenceValues

#Region "Man made constants regarding the lower normal auditory limits"

        ''' <summary>
        ''' Reference Energy in Acoustics 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const energy_Q0 As Double = 0.000000000001

        ''' <summary>
        ''' Reference Power in Acoustics
        ''' </summary>
        ''' <remarks></remarks>
        Public Const power_P0 As Double = 0.000000000001

        ''' <summary>
        ''' Reference Acoustic Pressure in air
        ''' (Not water, not iron)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const pressure_p0 As Double = 1.9999999999999998E-05

        ''' <summary>
        ''' Reference Exposure / Impression in Acoustics
        ''' </summary>
        ''' <remarks></remarks>
        Public Const exposure_E0 As Double = 3.999999999999999E-10

#End Region

    End Module

End Namespace
