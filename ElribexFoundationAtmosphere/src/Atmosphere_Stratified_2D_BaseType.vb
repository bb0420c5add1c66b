' Defines the shared base for two-dimensional stratified atmospheres. It answers the
' fixed-parameter queries of IAtmosphere_Stratified_2D_readonly from the inherited defaults or
' from constants. The height-dependent wind speed and sound speed profiles and their derivatives
' are left to subclasses. Copying goes through reflection, so each concrete subclass takes part in
' DeepCopy and Clone by offering a public constructor that accepts an instance of itself.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units


Public MustInherit Class Atmosphere_Stratified_2D_BaseType
    Inherits AtmosphereBaseType
    Implements IAtmosphere_Stratified_2D_readonly
    Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_2D_BaseType)

    ''' <remarks>
    ''' von der Sprungstelle, gem. Rasmussen um 3 m/s vergrößert 
    ''' </remarks>
    Public ReadOnly Property C0DINISO9613 As Double
        Get
            ' Fixed constant that does not depend on the instance state and cannot be overridden.
            Return 3#
        End Get
    End Property

    Public ReadOnly Property c0 As IPhysicalQuantityOfDouble_Velocity_readonly Implements IAtmosphere_Stratified_2D_readonly.c0
        Get
            ' Passes the inherited default sound speed through unchanged; no height enters here.
            Return Me.DefaultSoundspeed
        End Get
    End Property


    Public ReadOnly Property LuftfeuchtigkeitProzent As IPhysicalQuantityOfDouble_RelativeHumidity_readonly Implements IAtmosphere_Stratified_2D_readonly.LuftfeuchtigkeitProzent
        Get
            Return DefaultHumidity
        End Get
    End Property

    Public ReadOnly Property TemperaturCelsius As Double Implements IAtmosphere_Stratified_2D_readonly.TemperaturCelsius
        Get
            ' Converts the inherited default temperature to degrees Celsius, so callers get a
            ' plain Double without its unit.
            Return DefaultTemperature.Value(UnitsEnum.Temperature_C)
        End Get
    End Property

    Public Overridable ReadOnly Property DisplacementHeight As IPhysicalQuantityOfDouble_Length_readonly Implements IAtmosphere_Stratified_2D_readonly.DisplacementHeight
        Get
            ' A new quantity object is built on every call, so callers never share the returned
            ' instance; subclasses may override the value.
            Return New PhysicalQuantityOfDouble_Length(1.0#)
        End Get
    End Property

    ''' <summary>
    ''' Sigma²
    ''' </summary>
    Public Overridable ReadOnly Property TurbulenceStrength As IPhysicalQuantityOfDouble_Number_readonly Implements IAtmosphere_Stratified_2D_readonly.TurbulenceStrength
        Get
            Return New PhysicalQuantityOfDouble_Number(0.000001)
        End Get
    End Property


    Public ReadOnly Property UmkehrschichtHoehe As IPhysicalQuantityOfDouble_Length_readonly Implements IAtmosphere_Stratified_2D_readonly.UmkehrschichtHoehe
        Get
            ' Positive infinity means no finite height is reported, so height comparisons against
            ' it never reach the bound.
            Return New PhysicalQuantityOfDouble_Length_readonly(Double.PositiveInfinity)
        End Get
    End Property

    Public ReadOnly Property DefaultRadius As IPhysicalQuantityOfDouble_Length_readonly Implements IAtmosphere_Stratified_2D_readonly.DefaultRadius
        Get
            ' Recomputed from this instance on every call, so it follows any change in the state
            ' that Radius.Kruemmungsradius_horizontal reads.
            Return New PhysicalQuantityOfDouble_Length_readonly(Radius.Kruemmungsradius_horizontal(Me, 2))
        End Get
    End Property

    Public ReadOnly Property TurbulenzParameter As IPhysicalQuantityOfDouble_Number_readonly Implements IAtmosphere_Stratified_2D_readonly.TurbulenzParameter
        Get
            Return New PhysicalQuantityOfDouble_Number_readonly(0.0#)
        End Get
    End Property

    ''' <summary>
    ''' Each quantity comes as a scalar overload for one height and an array overload for many;
    ''' subclasses must supply both and keep them consistent.
    ''' </summary>
    Public MustOverride Function v(ByVal h As Double) As Double Implements IAtmosphere_Stratified_2D_readonly.v
    Public MustOverride Function v(ByVal h() As Double) As Double() Implements IAtmosphere_Stratified_2D_readonly.v
    Public MustOverride Function dv_dh(ByVal h() As Double) As Double() Implements IAtmosphere_Stratified_2D_readonly.dv_dh
    Public MustOverride Function dv_dh(ByVal h As Double) As Double Implements IAtmosphere_Stratified_2D_readonly.dv_dh
    Public MustOverride Function c(ByVal h As Double) As Double Implements IAtmosphere_Stratified_2D_readonly.c
    Public MustOverride Function c(ByVal h() As Double) As Double() Implements IAtmosphere_Stratified_2D_readonly.c
    Public MustOverride Function dc_dh(ByVal h() As Double) As Double() Implements IAtmosphere_Stratified_2D_readonly.dc_dh
    Public MustOverride Function dc_dh(ByVal h As Double) As Double Implements IAtmosphere_Stratified_2D_readonly.dc_dh
    ''' <summary>
    ''' Shadows hides any same-named base member, so which copy runs depends on whether the
    ''' reference is typed as this class or as AtmosphereBaseType.
    ''' </summary>
    Public Shadows Function Clone() As Object Implements ICloneable.Clone
        Return DeepCopy()
    End Function

    Public Shadows Function DeepCopy() As Atmosphere_Stratified_2D_BaseType Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_2D_BaseType).DeepCopy
        ' Activator.CreateInstance looks for a public constructor of the runtime type that accepts
        ' this instance; a subclass without one makes DeepCopy, Clone and the interface copy throw
        ' MissingMethodException.
        Return CType(Activator.CreateInstance(Me.GetType, Me), Atmosphere_Stratified_2D_BaseType)
    End Function

    Private Function DeepCopyI() As IAtmosphere_Stratified_2D_readonly Implements IDeepCloneable(Of IAtmosphere_Stratified_2D_readonly).DeepCopy
        Return CType(Activator.CreateInstance(Me.GetType, Me), Atmosphere_Stratified_2D_BaseType)
    End Function

    Public Overloads Sub DeepCopyInPlace(ByVal target As Atmosphere_Stratified_2D_BaseType) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_2D_BaseType).DeepCopyInPlace
        If (target IsNot Nothing) Then
        End If
    End Sub

    ''' <summary>
    ''' Only a non-null target derived from this base reaches the typed overload; anything else
    ''' raises the exception built by ExceptionThrower.ForcedException.
    ''' </summary>
    Public Overridable Overloads Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_2D_BaseType Then
            DeepCopyInPlace(CType(target, Atmosphere_Stratified_2D_BaseType))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Routes the interface target through the Object overload, so an implementation of the
    ''' interface that does not derive from this base ends in the exception branch.
    ''' </summary>
    Public Overridable Overloads Sub DeepCopyInPlaceI(ByVal target As IAtmosphere_Stratified_2D_readonly)
        DeepCopyInPlace(CType(target, Object))
    End Sub

    ''' <summary>
    ''' The private interface member forwards to the overridable public method, so subclasses can
    ''' change in-place copying for interface callers by overriding DeepCopyInPlaceI.
    ''' </summary>
    Private Sub DeepCopyInPlaceI1(ByVal target As IAtmosphere_Stratified_2D_readonly) Implements IDeepCloneAndDeepCopy(Of IAtmosphere_Stratified_2D_readonly).DeepCopyInPlace
        DeepCopyInPlaceI(target)
    End Sub

End Class
