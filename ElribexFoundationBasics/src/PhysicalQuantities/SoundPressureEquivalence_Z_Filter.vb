' Wraps a sound pressure equivalence (Z filter) value with what is needed to show and edit it: a
' name, an active display unit, a number format, and min, max and increment limits. The numeric
' value is handled by the base classes in the base unit, and the three limits are also kept in the
' base unit. Each Presentation* property converts on every read or write between the base unit and
' the active unit held in a PresentationSettingsOfDouble. The active unit may only be set to a key
' of a shared dictionary, which a shared constructor builds once from the unit system. The
' read-only variant refuses writes to PresentationValue, and both variants copy state through copy
' constructors and DeepCopyInPlace.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

''' <summary>
''' Read-only presentation variant: the value cannot be changed through PresentationValue, but unit,
''' format and the three limits remain writable through their properties.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly
  Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
  Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly
  Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable

#Region "Special numeric members"

#Region "Backing Store for special numeric members"
  ''' <summary>
  ''' Limits and step are held in the base unit, so changing the active unit never changes them;
  ''' only their presented numbers change. Constructors default them to -Infinity, +Infinity and 1.
  ''' </summary>
  Friend _maxValueInBaseUnit As Double
  Friend _minValueInBaseUnit As Double
  Friend _incrementInBaseUnit As Double
#End Region

#Region "Special numeric property access"
  'VariableAccess Read/Write
  Public Property PresentationUnit As Units.UnitsEnum
    Get
      ' The active unit lives inside the settings object, so copying the settings with
      ' DeepCopyInPlace also carries the unit across.
      Return Me._presentationSettings.ActiveUnit
    End Get
    Set(ByVal value As Units.UnitsEnum)
      ' Only units listed in the shared dictionary are accepted. An unlisted unit fails here with
      ' ArgumentException before any conversion helper is reached.
      If PresentationUnits.ContainsKey(value) Then
        Me._presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property

  'VariableAccess Read
  Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
    Get
      ' Returns the live settings object, not a copy, so changes made through it affect this
      ' instance directly and skip the ContainsKey check in PresentationUnit.
      Return Me._presentationSettings
    End Get
  End Property

  'VariableAccess Read
  Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
    Get
      Return Me._presentationUnits
    End Get
  End Property

  ''' <summary>
  ''' Shared by all instances of this class and filled once by the shared constructor.
  ''' </summary>
  Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)


  'VariableAccess Read/Write
  Public Property PresentationValue As Double
    Get
      ' Value(unit) from the base class converts the stored base value into the active unit.
      Return Me.Value(Me.PresentationUnit)
    End Get
    Set(ByVal value As Double)
      ' Every assignment throws, which is how this variant refuses value changes. The base value
      ' is only set by a constructor, or on a mutable target through DeepCopyInPlace.
      Throw New MemberAccessException
    End Set
  End Property


#End Region

#End Region

#Region "IPresentationSettings"
  ''' <summary>
  ''' The reference is assigned only in constructors, but the object's contents (unit, format) stay
  ''' mutable.
  ''' </summary>
  Protected ReadOnly _presentationSettings As PresentationSettingsOfDouble
#End Region

  'VariableAccess Read/Write
  Public Property PresentationFormat As String
    Get
      Return Me._presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      ' The string is later passed to Double.ToString in both ToString overloads.
      Me._presentationSettings.ActiveFormat = value
    End Set
  End Property


  Public Property PresentationMinValue As Double
    Get
      ' Converts with the current unit, so the same stored minimum reads as a different number
      ' after the unit changes. A unit that is not a DerivedUnit returns the number unchanged.
      Return Me.ConvertBaseValueToPresentationValue(Me._minValueInBaseUnit)
    End Get
    Set(ByVal value As Double)
      ' Interprets value in whatever unit is active at the moment of the call. Set
      ' PresentationUnit first, then the presentation limits, or the number is read in the wrong
      ' unit.
      Me._minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
    End Set
  End Property


  Public Property PresentationMaxValue As Double
    Get
      Return Me.ConvertBaseValueToPresentationValue(Me._maxValueInBaseUnit)
    End Get
    Set(ByVal value As Double)
      Me._maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
    End Set
  End Property


  Public Property PresentationIncrement As Double
    Get
      Return Me.ConvertBaseValueToPresentationValue(Me._incrementInBaseUnit)
    End Get
    Set(ByVal value As Double)
      Me._incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
    End Set
  End Property


  ''' <summary>
  ''' Raw base-unit access with no conversion; copy constructors and DeepCopyInPlace use these
  ''' properties.
  ''' </summary>
  Public Property MinValueInBaseUnit As Double
    Get
      Return Me._minValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._minValueInBaseUnit = value
    End Set
  End Property


  Public Property MaxValueInBaseUnit As Double
    Get
      Return Me._maxValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._maxValueInBaseUnit = value
    End Set
  End Property

  Public Property IncrementInBaseUnit As Double
    Get
      Return Me._incrementInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._incrementInBaseUnit = value
    End Set
  End Property


#Region "Common Shared Methods"


#End Region

#Region "Overriden Methods from Object"

  Public Overrides Function ToString() As String
    ' Formats the active-unit value and appends a space and the unit symbol from the shared
    ' dictionary. For example, 3.5 with the default format "######0.##" gives "3.5" followed by
    ' the symbol.
    Return (Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol)
  End Function


#End Region

#Region "Constructor"

  Shared Sub New()
    ' Runs once, before the first use of the class, so PresentationUnits and ToString always find
    ' the dictionary filled.
    _presentationUnits = _unitsystem.GetDictionary()
  End Sub

#Region "Public Constructors without ProgID"

  ''' <summary>
  ''' Copy constructor: the value goes through the base constructor, and the settings are
  ''' deep-copied so later unit or format changes on either object do not affect the other. The
  ''' limits are copied raw in the base unit.
  ''' </summary>
  Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly)
    MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly))
    Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
    Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub

  ''' <summary>
  ''' Value and limits are already in the base unit and are stored as given. The new settings start
  ''' with the base unit as active, plus the given name and the default format.
  ''' </summary>
  Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double,
                 Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                 Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                 Optional ByVal incrementInBaseUnit As Double = 1)
    Call MyBase.New(valueInBaseUnit)
    Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
    Me._maxValueInBaseUnit = maxValueInBaseUnit
    Me._minValueInBaseUnit = minValueInBaseUnit
    Me._incrementInBaseUnit = incrementInBaseUnit

  End Sub


  ''' <summary>
  ''' Same as the constructor above, but the value comes from another quantity of the same kind.
  ''' </summary>
  Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly,
                 Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                 Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                 Optional ByVal incrementInBaseUnit As Double = 1)
    Call MyBase.New(valueInBaseUnit)
    Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
    Me._maxValueInBaseUnit = maxValueInBaseUnit
    Me._minValueInBaseUnit = minValueInBaseUnit
    Me._incrementInBaseUnit = incrementInBaseUnit

  End Sub

  ''' <summary>
  ''' Value and limits are given in presentationSettings.ActiveUnit. For example, an increment of 1
  ''' in a derived unit is stored as that unit's ConvertDisplayedToInternal(1).
  ''' </summary>
  Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                 ByVal valueInPresentationUnit As Double,
                 Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                 Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                 Optional ByVal incrementInPresentationUnit As Double = 1)
    ' The shared overload is used because instance members cannot be reached before the base
    ' constructor call.
    Call MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
    If presentationSettings Is Nothing Then
    Else
      ' The settings must be copied first, because the next three conversions read the active unit
      ' through Me.PresentationUnit.
      Me._presentationSettings = presentationSettings.DeepCopy
      Me._maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
      Me._minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
      Me._incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
    End If
  End Sub

#Region "Value conversion"
  ''' <summary>
  ''' Forwards the current active unit to the shared overload.
  ''' </summary>
  Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
    Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
  End Function

  ''' <summary>
  ''' Display-to-base conversion. A unit belonging to another quantity throws InvalidCastException,
  ''' a DerivedUnit does its own conversion, and any other unit of this quantity returns the number
  ''' as is (5 stays 5).
  ''' </summary>
  Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
    Dim activeUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
    If activeUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
      Dim derivedUnit As Units.DerivedUnit = TryCast(activeUnit, Units.DerivedUnit)
      If derivedUnit IsNot Nothing Then
        Return derivedUnit.ConvertDisplayedToInternal(presentationValue)
      Else
        Return presentationValue
      End If
    Else
      Throw New InvalidCastException
    End If

  End Function

  ''' <summary>
  ''' Forwards the current active unit to the shared overload.
  ''' </summary>
  Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
    Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)
  End Function

  ''' <summary>
  ''' Inverse of ConvertPresentationValueToBaseValue, with the same unit checks; a non-derived unit
  ''' of this quantity returns baseValue unchanged.
  ''' </summary>
  Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
    Dim activeUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
    If activeUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
      Dim derivedUnit As Units.DerivedUnit = TryCast(activeUnit, Units.DerivedUnit)
      If derivedUnit IsNot Nothing Then
        Return derivedUnit.ConvertInternalToDisplayed(baseValue)
      Else
        Return baseValue
      End If
    Else
      Throw New InvalidCastException
    End If
  End Function

#End Region


#End Region

#End Region


#Region "Common Properties, Methods and Events"


#Region "Named"


  ''' <summary>
  ''' The name is kept in the settings, so copying the settings also copies the name; this class
  ''' offers no setter for it.
  ''' </summary>
  Public ReadOnly Property Name As String Implements IName_readonly.Name
    Get
      Return Me._presentationSettings.Name
    End Get
  End Property

#End Region


#Region "Formattable"

  ''' <summary>
  ''' Formats the active-unit value with the given format and, unlike ToString(), adds no unit
  ''' symbol.
  ''' </summary>
  Public Overloads Function ToString(ByVal format As String) As String Implements IPresentationOfDouble.ToString
    Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
  End Function

#End Region

#End Region

#Region "IDeepCloneable"
  ''' <summary>
  ''' Returns a new mutable instance built by the copy constructor, so the caller gets an editable
  ''' copy of this read-only object.
  ''' </summary>
  Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable.DeepCopy
    If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly Then
      Throw New Exception("wrong DeepCopy called")
    Else
      Dim returnvalue As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter(CType(Me, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly))
      Return returnvalue
    End If
  End Function


  ''' <summary>
  ''' Copies this state into an existing mutable target; a Nothing target is ignored. The value is
  ''' written directly to the target's _value field, and the limits are copied raw in the base unit.
  ''' </summary>
  Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable.DeepCopyInPlace
    If target IsNot Nothing Then
      target._value = Me._value
      ' The target's _presentationSettings is ReadOnly and cannot be replaced, so its contents are
      ' overwritten in place.
      Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target.MinValueInBaseUnit = Me._minValueInBaseUnit
      target.MaxValueInBaseUnit = Me._maxValueInBaseUnit
      target.IncrementInBaseUnit = Me._incrementInBaseUnit
    Else
      'Do nothing
    End If
  End Sub

  ''' <summary>
  ''' Non-generic entry point. CType throws InvalidCastException for any other type, while Nothing
  ''' passes through and results in no action.
  ''' </summary>
  Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
    Dim Target2 As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter)
    Me.DeepCopyInPlace(Target2)
  End Sub


#End Region

End Class


Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter
  Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
  Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter


#Region "Special numeric members"

#Region "Special numeric property access "

  'VariableAccess Read/Write
  Public Property PresentationUnit As Units.UnitsEnum
    Get
      ' Same storage as in the read-only variant: the unit lives in the settings object.
      Return Me._presentationSettings.ActiveUnit
    End Get
    Set(ByVal value As Units.UnitsEnum)
      ' Same rule as the read-only variant: only keys of the shared dictionary are accepted,
      ' otherwise ArgumentException.
      If PresentationUnits.ContainsKey(value) Then
        Me._presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property

  'VariableAccess Read
  Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
    Get
      ' Returns the live settings object, so changes through it apply to this instance directly.
      Return Me._presentationSettings
    End Get
  End Property

  'VariableAccess Read
  Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
    Get
      ' Shared dictionary, filled by this class's shared constructor.
      Return Me._presentationUnits
    End Get
  End Property

  'VariableAccess Read/Write
  Public Property PresentationValue As Double
    Get
      ' Reads the base value through Value(u), converted into the active unit.
      Return Me.Value(Me.PresentationUnit)
    End Get
    Set(ByVal value As Double)
      ' Writes through Value(u), which converts the number from the active unit into the base
      ' value.
      Me.Value(Me.PresentationUnit) = value
    End Set
  End Property

  'VariableAccess Read/Write
  Public Property PresentationFormat As String
    Get
      Return Me._presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      ' Used by both ToString overloads as the Double format string.
      Me._presentationSettings.ActiveFormat = value
    End Set
  End Property


  Public Property PresentationMinValue As Double
    Get
      ' The base unit or DefaultAndBase returns the stored number unchanged. Any other unit must
      ' belong to this quantity, and CType then requires it to be a DerivedUnit. Example: with the
      ' base unit active, a stored -10 reads as -10.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Return Me._minValueInBaseUnit
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim sourceunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Return sourceunit.ConvertInternalToDisplayed(Me._minValueInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      ' Uses the same unit branches as the getter. The number is read in the current active unit,
      ' so set the unit before the limit.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Me._minValueInBaseUnit = value
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim destinationunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Me._minValueInBaseUnit = destinationunit.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property


  Public Property PresentationMaxValue As Double
    Get
      ' Same branching as PresentationMinValue, applied to the maximum.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Return Me._maxValueInBaseUnit
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim sourceunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Return sourceunit.ConvertInternalToDisplayed(Me._maxValueInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      ' Stores the maximum in the base unit after the same unit checks as the minimum.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Me._maxValueInBaseUnit = value
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim destinationunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Me._maxValueInBaseUnit = destinationunit.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property


  Public Property PresentationIncrement As Double
    Get
      ' Same branching applied to the step; the derived unit's ConvertInternalToDisplayed converts
      ' the stored step.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Return Me._incrementInBaseUnit
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim sourceunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Return sourceunit.ConvertInternalToDisplayed(Me._incrementInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      ' Stores the step in the base unit after the same unit checks.
      If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then 'Änderung zur Konsistenzverbesserung
        Me._incrementInBaseUnit = value
      Else
        Dim ActiveUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
        If ActiveUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_Z_Filter Then
          Dim destinationunit As Units.DerivedUnit = CType(ActiveUnit, Units.DerivedUnit)
          Me._incrementInBaseUnit = destinationunit.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property


  ''' <summary>
  ''' Raw base-unit access; the copy constructors and DeepCopyInPlace copy the limits through these
  ''' properties.
  ''' </summary>
  Public Property MinValueInBaseUnit As Double
    Get
      Return Me._minValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._minValueInBaseUnit = value
    End Set
  End Property


  Public Property MaxValueInBaseUnit As Double
    Get
      Return Me._maxValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._maxValueInBaseUnit = value
    End Set
  End Property

  Public Property IncrementInBaseUnit As Double
    Get
      Return Me._incrementInBaseUnit
    End Get
    Set(ByVal value As Double)
      Me._incrementInBaseUnit = value
    End Set
  End Property

#End Region

#End Region

#Region "Common Properties, Methods and Events"
  Public Overrides Function ToString() As String
    ' Identical to the read-only variant: active-unit value in PresentationFormat, a space, then
    ' the unit symbol.
    Return (Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol)
  End Function
#End Region

#Region "Constructor"

  Shared Sub New()
    ' Gives this class its own dictionary fill, done once before first use.
    _presentationUnits = _unitsystem.GetDictionary()
  End Sub

#Region "Public Constructors without ProgID"

  ''' <summary>
  ''' Accepts the read-only interface, so either variant can serve as the source. The settings are
  ''' deep-copied and the limits copied raw.
  ''' </summary>
  Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly)
    Call MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly))
    Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
    Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub

  ''' <summary>
  ''' The value defaults to 0 in the base unit. The settings start with the base unit active and the
  ''' default format.
  ''' </summary>
  Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0,
                 Optional ByVal minValue As Double = Double.NegativeInfinity,
                 Optional ByVal maxValue As Double = Double.PositiveInfinity,
                 Optional ByVal increment As Double = 1)
    Call MyBase.New(invalue)
    Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
    Me._maxValueInBaseUnit = maxValue
    Me._minValueInBaseUnit = minValue
    Me._incrementInBaseUnit = increment
  End Sub

  ''' <summary>
  ''' Takes its value from a read-only quantity object; the limits are taken as base-unit numbers.
  ''' </summary>
  Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly,
                 Optional ByVal minValue As Double = Double.NegativeInfinity,
                 Optional ByVal maxValue As Double = Double.PositiveInfinity,
                 Optional ByVal increment As Double = 1)
    Call MyBase.New(invalue)
    Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
    Me._maxValueInBaseUnit = maxValue
    Me._minValueInBaseUnit = minValue
    Me._incrementInBaseUnit = increment
  End Sub

#End Region

#End Region

#Region "Numeric Access and Conversion"


#End Region


#Region "IName"

  Public ReadOnly Property Name As String Implements IName_readonly.Name
    Get
      ' The name comes from the settings and is copied along with them.
      Return Me._presentationSettings.Name
    End Get
  End Property

#End Region

#Region "IFormattable"
  Public Overloads Function ToString(ByVal format As String) As String Implements IPresentationOfDouble.ToString
    ' Formats only the number in the active unit, with no unit symbol.
    Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
  End Function
#End Region

#Region "IValue"

#Region "IValue(Of Double)"
  ''' <summary>
  ''' Shadows the base Value so it can implement IValue here; get and set forward to the base
  ''' unchanged.
  ''' </summary>
  Public Shadows Property Value As Double Implements IValue.Value
    Get
      Return MyBase.Value
    End Get
    Set(ByVal value As Double)
      MyBase.Value = value
    End Set
  End Property


#End Region

#End Region

#Region "IValueOut"
  ''' <summary>
  ''' Unit-addressed access, forwarded to the base; PresentationValue uses this in both directions.
  ''' </summary>
  Public Shadows Property Value(u As Units.UnitsEnum) As Double Implements IValueConvertible.Value
    Get
      Return MyBase.Value(u)
    End Get
    Set(ByVal value As Double)
      MyBase.Value(u) = value
    End Set
  End Property

#End Region

#Region "IDeepCloneable"
  Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly.DeepCopy, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable.DeepCopy
    ' Throws when the runtime type derives from the read-only class; otherwise it copies through
    ' the copy constructor.
    If Me.GetType.IsSubclassOf(GetType(PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly)) Then
      Throw New Exception("wrong DeepCopy called")
    Else
      Dim returnvalue As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter(CType(Me, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly))
      Return returnvalue
    End If
  End Function


  ''' <summary>
  ''' The base DeepCopyInPlace copies the value, then the settings are overwritten inside the
  ''' target's existing object and the limits are copied raw. A Nothing target is ignored.
  ''' </summary>
  Public Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable.DeepCopyInPlace
    If target IsNot Nothing Then
      Call MyBase.DeepCopyInPlace(target)
      Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target.MinValueInBaseUnit = Me._minValueInBaseUnit
      target.MaxValueInBaseUnit = Me._maxValueInBaseUnit
      target.IncrementInBaseUnit = Me._incrementInBaseUnit
    Else
      'Do nothing.
    End If
  End Sub


#End Region


End Class


End Namespace
