Imports Elribex.Foundation.Basics.PhysicalQuantities

''' <summary>
''' Root of every atmosphere: the reference values at ground level, and the two-dimensional
''' profile seen along a direction of propagation.
''' </summary>
Public MustInherit Class AtmosphereBaseType

    Public MustOverride ReadOnly Property DefaultAirDensity As IPhysicalQuantityOfDouble_Density_readonly
    Public MustOverride ReadOnly Property DefaultHumidity As IPhysicalQuantityOfDouble_RelativeHumidity_readonly
    Public MustOverride ReadOnly Property DefaultPressure As IPhysicalQuantityOfDouble_Pressure_readonly
    Public MustOverride ReadOnly Property DefaultSoundspeed As IPhysicalQuantityOfDouble_Velocity_readonly
    Public MustOverride ReadOnly Property DefaultTemperature As IPhysicalQuantityOfDouble_Temperature_readonly

    ''' <summary>
    ''' The vertical profile along the given orientation (radians). A two-dimensional atmosphere
    ''' is its own profile in every direction; other atmospheres override this.
    ''' </summary>
    Public Overridable ReadOnly Property Profile_in_2D(ByVal orientation As Double) As IAtmosphere_Stratified_2D_readonly
        Get
            Return TryCast(Me, IAtmosphere_Stratified_2D_readonly)
        End Get
    End Property

End Class
