' Wraps an A-filtered sound exposure level in a read-only presentation layer. The level stays in
' its base unit, and a settings object holds the active display unit, the number format and the
' name. Minimum, maximum and increment are kept as base-unit doubles. Reads on the presentation
' side go through two conversion helpers, which look up the active unit and, when it is a
' DerivedUnit, convert between internal and displayed values. The presentation value itself cannot
' be set; +, - and DeepCopy instead return a new
' PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter built from this instance, and
' DeepCopyInPlace writes this state into such an object.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
  Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly
    Inherits PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
    Implements ICloneable,
               IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly,
               IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter)

    ''' <summary>
    ''' One dictionary, filled from the inherited _unitsystem, is shared by every instance. The
    ''' PresentationUnit setter accepts only its keys. ToString looks up the active unit's symbol
    ''' here, so an active unit set some other way, for instance through PresentationSettings, makes
    ''' ToString throw KeyNotFoundException if the unit is missing.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary

#Region "Properties"
    ''' <summary>
    ''' The unit in which the PhysicalPresentation-value is wanted
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationUnit
      Get
        ' The active unit lives only in the settings object, so this property and
        ' PresentationSettings always agree.
        Return _presentationSettings.ActiveUnit
      End Get
      Set(ByVal value As UnitsEnum)
        ' A unit that is not a key raises ArgumentException and leaves the previous active unit in
        ' place.
        If PresentationUnits.ContainsKey(value) Then
          _presentationSettings.ActiveUnit = value
        Else
          Throw New ArgumentException("Ungültige Einheit.")
        End If
      End Set
    End Property


    ''' <summary>
    ''' Returns the field itself, so a caller can change unit, format or name through it even on
    ''' this read-only type.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationSettings
      Get
        Return _presentationSettings
      End Get
    End Property


    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
      Get
        Return _presentationUnits
      End Get
    End Property

    ''' <summary>
    ''' the presentationvalue of the physicalquantity
    ''' </summary>
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationValue
      Get
        ' Reads the base class's default indexed property with the active unit. No
        ' presentation-unit number is stored in this class, so a unit change shows up on the next
        ' read.
        Return Me(PresentationUnit)
      End Get
      Set(value As Double)
        ' Every assignment throws MemberAccessException. The interface declares the property
        ' writable, but this type rejects writes to the value.
        Throw New MemberAccessException()
      End Set
    End Property


    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationFormat
      Get
        Return _presentationSettings.ActiveFormat
      End Get
      Set(value As String)
        _presentationSettings.ActiveFormat = value
      End Set
    End Property


    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationMinValue
      Get
        ' The limit is stored in the base unit and converted on each read. Switching
        ' PresentationUnit therefore changes what this returns without touching
        ' _minValueInBaseUnit. For an active unit that is not a DerivedUnit the number passes
        ' through unchanged: a stored 30 reads as 30.
        Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
      End Get
      Set(value As Double)
        ' The assigned number is taken to be in the current active unit, so set PresentationUnit
        ' first. Changing the unit afterwards only changes how the stored base value is shown.
        _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)

      End Set
    End Property

    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationMaxValue
      Get
        Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
      End Get
      Set(value As Double)
        _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
      End Set
    End Property


    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.PresentationIncrement
      Get
        ' The step size goes through the same helper as the limits and is treated like a level
        ' value.
        Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
      End Get
      Set(value As Double)
        _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
      End Set
    End Property


    ''' <summary>
    ''' These base-unit accessors bypass all conversion. DeepCopyInPlace uses them, so limits move
    ''' between objects without a round trip through any unit.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.MinValueInBaseUnit
      Get
        Return _minValueInBaseUnit
      End Get
      Set(value As Double)
        _minValueInBaseUnit = value
      End Set
    End Property

    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.MaxValueInBaseUnit
      Get
        Return _maxValueInBaseUnit
      End Get
      Set(value As Double)
        _maxValueInBaseUnit = value
      End Set
    End Property

    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.IncrementInBaseUnit
      Get
        Return _incrementInBaseUnit
      End Get
      Set(value As Double)
        _incrementInBaseUnit = value
      End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' if we have a printed value, we should
    ''' show its unit
    ''' </summary>
    Public Overrides Function ToString() As String
      ' With the default format "######0.##", a level of 85.456 prints as "85.46", followed by a
      ' space and the unit symbol, and 3 prints as "3".
      Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly)
      ' The base part is built from the source first. The settings then come from the source's
      ' DeepCopy, and the three limits are taken over as base-unit numbers with no conversion.
      MyBase.New(sourceObject)
      _presentationSettings = sourceObject.PresentationSettings.DeepCopy
      _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
      _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
      _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub


    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double,
                   Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInBaseUnit As Double = 1)

      ' The settings start with the base unit active, so all four numbers are taken as base-unit
      ' values.
      MyBase.New(valueInBaseUnit)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
      _maxValueInBaseUnit = maxValueInBaseUnit
      _minValueInBaseUnit = minValueInBaseUnit
      _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    Public Sub New(ByVal name As String,
                   ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly,
                   Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInBaseUnit As Double = 1)

      ' Same as the overload above, except that the level comes from another quantity object.
      MyBase.New(valueInBaseUnit)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
      _maxValueInBaseUnit = maxValueInBaseUnit
      _minValueInBaseUnit = minValueInBaseUnit
      _incrementInBaseUnit = incrementInBaseUnit
    End Sub


    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double,
                   Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInPresentationUnit As Double = 1)

      ' Arguments to MyBase.New cannot use instance members, so the shared overload converts the
      ' value with the unit taken straight from the given settings.
      MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
      If presentationSettings IsNot Nothing Then
        ' Assigned before the limits are converted, because the instance helper reads
        ' PresentationUnit from _presentationSettings. As a result the limits are read in the
        ' given settings' unit.
        _presentationSettings = presentationSettings.DeepCopy
        _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
        _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
        _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
      End If
    End Sub

    ''' <summary>
    ''' converts a Value in Presentationunit to the base unit
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
      Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function

    ''' <summary>
    ''' converts a Value in Presentationunit to the base unit
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
      ' The unit must belong to the A-filtered sound exposure level quantity, otherwise
      ' InvalidCastException is thrown. A DerivedUnit converts the displayed value to the internal
      ' one, and any other unit leaves the number as it is.
      Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
      If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
        Dim derivedUnit As DerivedUnit = TryCast(unit, Units.DerivedUnit)
        If Not derivedUnit Is Nothing Then
          Return derivedUnit.ConvertDisplayedToInternal(presentationValue)
        Else
          Return presentationValue
        End If
      Else
        Throw New InvalidCastException
      End If
    End Function


    ''' <summary>
    ''' returns the Value in Presentationunit
    ''' </summary>
    Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
      Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function

    ''' <summary>
    ''' returns the Value in Presentationunit
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
      ' Mirrors the helper above in the other direction, with the same quantity check and the same
      ' pass-through for units that are not a DerivedUnit.
      Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
      If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
        Dim derivedUnit As DerivedUnit = TryCast(unit, Units.DerivedUnit)
        If Not derivedUnit Is Nothing Then
          Return derivedUnit.ConvertInternalToDisplayed(baseValue)

        Else
          Return baseValue
        End If
      Else
        Throw New InvalidCastException
      End If
    End Function


    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.Name
      Get
        Return _presentationSettings.Name
      End Get
    End Property

    Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.ToString
      ' Uses the given format instead of PresentationFormat and adds no unit symbol. For example,
      ' format "0.0" on 85.46 gives "85.5".
      Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function
#End Region

#Region "Operators"
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
      ' Adds b's raw internal value to the new object's _value, so the offset is applied in the
      ' base unit and a keeps its own value.
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(a)
      Result._value += b._value
      Return Result
    End Operator

    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(a)
      Result._value -= b._value
      Return Result
    End Operator
#End Region

#Region "IDeepCloneAndDeepCopy"
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter).DeepCopy
      'guarantee that only PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly and children can DeepCopy
      If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
      ' The result is the mutable type, not another read-only object.
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(Me)
      Return Result
    End Function

    Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter).DeepCopyInPlace
      ' A Nothing target is ignored. The value, the settings, the limits and the increment are
      ' copied.
      If target IsNot Nothing Then
        target._value = _value
        _presentationSettings.DeepCopyInPlace(target._presentationSettings)
        ' Limits go through the target's base-unit properties, so no conversion happens, whatever
        ' unit either object has active.
        target.MinValueInBaseUnit = _minValueInBaseUnit
        target.MaxValueInBaseUnit = _maxValueInBaseUnit
        target.IncrementInBaseUnit = _incrementInBaseUnit
      End If
    End Sub

    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
      ' DirectCast makes a target of any other type fail with InvalidCastException. Nothing passes
      ' through and is then ignored by the typed overload.
      Dim typedtarget As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter)
      Me.DeepCopyInPlace(typedtarget)
    End Sub
#End Region
  End Class
End Namespace
