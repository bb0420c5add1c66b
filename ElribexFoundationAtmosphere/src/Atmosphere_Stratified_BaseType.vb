' Provides the common base for stratified atmospheres: a default value for C0DINISO9613, two 2D
' profile views that both come from Profile_in_2D, and the deep-copy members. The constructor that
' takes a source atmosphere copies by handing itself to the source's DeepCopyInPlace. Clone
' forwards to DeepCopy, and the base DeepCopy only throws, so Clone yields a copy only on derived
' types that override DeepCopy.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Numerics.VB

Partial Public MustInherit Class Atmosphere_Stratified_BaseType
    Inherits AtmosphereBaseType
    Implements IAtmosphere_Stratified_BaseType_readonly
    Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_BaseType)


#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A Nothing source raises ArgumentNullException. Because Me is typed
    ''' Atmosphere_Stratified_BaseType, the call binds to the typed DeepCopyInPlace overload, which
    ''' is not Overridable, rather than to the Object overload.
    ''' </summary>
    Public Sub New(ByVal sourceAtmosphere As Atmosphere_Stratified_BaseType)
        If sourceAtmosphere IsNot Nothing Then
            sourceAtmosphere.DeepCopyInPlace(Me)
        Else
            Throw New ArgumentNullException
        End If
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns the constant 3.0 whatever the atmosphere's state; derived atmospheres may override
    ''' it.
    ''' </summary>
    Public Overridable ReadOnly Property C0DINISO9613 As Double Implements IAtmosphere_Stratified_BaseType_readonly.C0DINISO9613
        Get
            Return 3.0
        End Get
    End Property

    Public Overridable ReadOnly Property HarmonoiseProfile_in_2D(ByVal orientation As Double) As IAtmosphere_HarmonoiseInputProfile_readonly Implements IAtmosphere_Stratified_BaseType_readonly.HarmonoiseProfile_in_2D
        Get
            Return Profile_in_2D(orientation)
        End Get
    End Property

    ''' <summary>
    ''' Makes the same call as HarmonoiseProfile_in_2D, so for a given orientation both views come
    ''' from one Profile_in_2D result, which must implement both returned interfaces.
    ''' </summary>
    Public Overridable ReadOnly Property SchaMaProfile_in_2D(ByVal orientation As Double) As IAtmosphere_SchaMa_2D_readonly Implements IAtmosphere_Stratified_BaseType_readonly.SchaMaProfile_in_2D
        Get
            Return Profile_in_2D(orientation)
        End Get
    End Property
#End Region


#Region "IDeepCloneAndDeepCopy"
    Public Function Clone() As Object Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_BaseType).Clone
        'noticed that IDeepCloneAndDeepCopy is not implemented in the abstract class to force 
        'the creation/cloning of only any fully implemented class.

        Return DeepCopy()
    End Function

    ''' <summary>
    ''' The base body throws, so Clone works only for derived types that override this.
    ''' </summary>
    Public Overridable Function DeepCopy() As Atmosphere_Stratified_BaseType Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_BaseType).DeepCopy
        Throw New Exception
    End Function

    ''' <summary>
    ''' Only the Nothing check happens here; it throws the exception built by
    ''' ExceptionThrower.ForcedException.
    ''' </summary>
    Public Overridable Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        If target Is Nothing Then Throw ExceptionThrower.ForcedException(Nothing)
    End Sub

    Public Sub DeepCopyInPlace(ByVal target As Atmosphere_Stratified_BaseType) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_BaseType).DeepCopyInPlace
        If target Is Nothing Then Throw ExceptionThrower.ForcedException(Nothing)
    End Sub
#End Region


End Class
