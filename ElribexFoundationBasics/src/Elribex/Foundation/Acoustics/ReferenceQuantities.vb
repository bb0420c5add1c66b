Imports Elribex.Foundation.Basics
Namespace Global.Elribex.Foundation.Acoustics

    ''' <summary>
    ''' Common values for the definition of acoustic units
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class ReferenceQuantities
#Region "Man made constants regarding the lower normal auditory limits"

        ''' <summary>
        ''' Reference Energy in Acoustics 
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly energy_Q0 As New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Energy_readonly(ReferenceValues.energy_Q0)

        ''' <summary>
        ''' Reference Power in Acoustics
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly power_P0 As New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Power_readonly(ReferenceValues.power_P0)

        ''' <summary>
        ''' Reference Acoustic Pressure in air
        ''' (Not water, not iron)
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly pressure_p0 As New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Pressure_readonly(ReferenceValues.pressure_p0)

        ''' <summary>
        ''' Reference Exposure / Impression in Acoustics
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly exposure_E0 As New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly(ReferenceValues.exposure_E0)


#End Region

    End Class

End Namespace
