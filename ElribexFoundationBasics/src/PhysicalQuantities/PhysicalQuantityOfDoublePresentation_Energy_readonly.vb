' Adds a presentation layer to an energy quantity that is stored in its base unit. A named
' settings object selects the active display unit and number format, and the min, max and
' increment limits are kept in the base unit. Each presentation-side read or write passes through
' the private converters, which look up the active unit and either apply the derived unit's
' displayed/internal conversion or pass the value through for a non-derived energy unit. The
' selectable units come from one dictionary that all instances share and that the static
' constructor fills once. The operators and DeepCopy create
' PhysicalQuantityOfDoublePresentation_Energy instances and fill their fields directly.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units


Namespace PhysicalQuantities


  Partial Public Class PhysicalQuantityOfDoublePresentation_Energy_readonly
    Inherits PhysicalQuantityOfDouble_Energy_readonly
    Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly, IDeepCloneAndDeepCopy


#Region "Presentation"
    ''' <summary>
    ''' Reads and writes the active unit inside the settings object, so a change here is seen by
    ''' every accessor that converts through PresentationUnit. Only keys of PresentationUnits are
    ''' accepted; any other unit raises ArgumentException and leaves the active unit unchanged.
    ''' </summary>
    Public Property PresentationUnit() As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationUnit
      Get
        Return _presentationSettings.ActiveUnit
      End Get
      Set(ByVal value As UnitsEnum)
        If PresentationUnits.ContainsKey(value) Then
          _presentationSettings.ActiveUnit = value
        Else
          Throw New System.ArgumentException("Ungültige Einheit.")
        End If
      End Set
    End Property
    ''' <summary>
    ''' Returns the live settings object, not a copy, so a caller that changes it changes this
    ''' quantity's unit and format.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationSettings
      Get
        Return _presentationSettings
      End Get
    End Property
    ''' <summary>
    ''' Runs once for the type before first use, so all instances share the same unit dictionary
    ''' taken from the unit system.
    ''' </summary>
    Shared Sub New()
      _presentationUnits = _unitsystem.GetDictionary()
    End Sub
    Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationUnits
      Get
        Return _presentationUnits
      End Get
    End Property

    ''' <summary>
    ''' Reading converts the stored base value to the active unit through the default indexer.
    ''' Writing always raises MemberAccessException, so the value cannot be changed through the
    ''' presentation side of this type.
    ''' </summary>
    Public Property PresentationValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationValue
      Get
        Return Me(PresentationUnit)
      End Get
      Set(ByVal value As Double)
        Throw New System.MemberAccessException
      End Set
    End Property
    ''' <summary>
    ''' The parameterless ToString passes this string to Double.ToString; it is not checked when
    ''' assigned.
    ''' </summary>
    Public Property PresentationFormat() As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationFormat
      Get
        Return _presentationSettings.ActiveFormat
      End Get
      Set(ByVal value As String)
        _presentationSettings.ActiveFormat = value
      End Set
    End Property
    ''' <summary>
    ''' The limit is kept in the base unit and converted with the active unit on every access.
    ''' Switching PresentationUnit therefore changes what this returns without touching the stored
    ''' limit.
    ''' </summary>
    Public Property PresentationMinValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationMinValue

      Get
        Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
      End Get
      Set(ByVal value As Double)
        _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
      End Set
    End Property
    Public Property PresentationMaxValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationMaxValue

      Get
        Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
      End Get
      Set(ByVal value As Double)
        _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
      End Set
    End Property
    ''' <summary>
    ''' The step uses the same displayed/internal conversion as the limits, and the stored step
    ''' stays in the base unit.
    ''' </summary>
    Public Property PresentationIncrement() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationIncrement

      Get
        Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
      End Get
      Set(ByVal value As Double)
        _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
      End Set
    End Property
    ''' <summary>Der minimale Eingabe-Wert in der Basis-Einheit
    '''  </summary>
    Public Overloads Property MinValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.MinValueInBaseUnit
      Get
        Return _minValueInBaseUnit
      End Get
      Set(ByVal value As Double)
        _minValueInBaseUnit = value
      End Set
    End Property
    ''' <summary>Der maximale Eingabe-Wert in der Basis-Einheit
    '''  </summary>
    Public Overloads Property MaxValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.MaxValueInBaseUnit
      Get
        Return _maxValueInBaseUnit
      End Get
      Set(ByVal value As Double)
        _maxValueInBaseUnit = value
      End Set
    End Property
    ''' <summary>Der größte Eingabe-Schritt in der Basis-Einheit
    '''  </summary>
    Public Overloads Property IncrementInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.IncrementInBaseUnit
      Get
        Return _incrementInBaseUnit
      End Get
      Set(ByVal value As Double)
        _incrementInBaseUnit = value
      End Set
    End Property


#Region "definitions for validation"
    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.Name
      Get
        Return _presentationSettings.Name
      End Get
    End Property
    ''' <summary>
    ''' Formats the presentation value, then appends a space and the active unit's symbol from the
    ''' shared dictionary. With the default format "######0.##", a value of 1234.567 in the active
    ''' unit becomes 1234.57 followed by the symbol, and a whole value such as 2 shows no decimals.
    ''' </summary>
    Public Overloads Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.ToString
      Return Me.PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function
    ''' <summary>
    ''' Uses the caller's format on the value in the active unit and leaves out the unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.ToString
      Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function


#End Region 'validation

    ''' <summary>
    ''' The result is a copy of a, so it keeps a's name, unit, format and limits; only b's base
    ''' value is used. Adding b = 3 to a = 5, both in the base unit, gives 8 in the base unit, shown
    ''' in a's unit.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Energy_readonly, ByVal b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDoublePresentation_Energy
      Dim res As New PhysicalQuantityOfDoublePresentation_Energy(a)
      res._value += b._value
      Return res
    End Operator
    ''' <summary>
    ''' Works like addition but subtracts b's base value: a = 5 minus b = 3 gives 2 in the base
    ''' unit.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Energy_readonly, ByVal b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDoublePresentation_Energy
      Dim res As New PhysicalQuantityOfDoublePresentation_Energy(a)
      res._value -= b._value
      Return res
    End Operator

    ''' <summary>
    ''' Builds a new object through the copy constructor, which also deep-copies the settings.
    ''' </summary>
    Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Energy
      If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_Energy_readonly) Then Throw New System.Exception("wrong DeepCopy called")
      Dim res As New PhysicalQuantityOfDoublePresentation_Energy(Me)
      Return res
    End Function
    ''' <summary>
    ''' Copies the value, the presentation settings and the limit fields into target. A Nothing
    ''' target is ignored.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Energy)
      If target Is Nothing Then Return
      target._value = _value
      ' The target keeps its own settings object; this call fills it from this one, and the
      ' target's field is not reassigned.
      _presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target._maxValueInBaseUnit = _maxValueInBaseUnit
      target._minValueInBaseUnit = _minValueInBaseUnit
      target._incrementInBaseUnit = _incrementInBaseUnit
    End Sub
    ''' <summary>
    ''' DirectCast raises InvalidCastException for any object that is not a
    ''' PhysicalQuantityOfDoublePresentation_Energy. A Nothing target casts to Nothing and is then
    ''' ignored.
    ''' </summary>
    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
      Dim targetObject As PhysicalQuantityOfDoublePresentation_Energy = DirectCast(target, PhysicalQuantityOfDoublePresentation_Energy)
      DeepCopyInPlace(targetObject)
    End Sub
#End Region 'Presentation

#Region "NonstandardConstructors"
    ''' <summary>
    ''' Copy constructor: the base class takes the value, and the settings are deep-copied so that
    ''' unit or format changes on either object stay separate. The limits are copied as plain
    ''' numbers.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Energy_readonly)
      MyBase.New(sourceObject)
      _presentationSettings = sourceObject.PresentationSettings.DeepCopy
      _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
      _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
      _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub
    ''' <summary>
    ''' All numbers are taken as base-unit values. The active unit starts as the base unit with the
    ''' default format "######0.##", and the defaults leave the range unbounded with an increment of
    ''' 1.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
      MyBase.New(valueInBaseUnit)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
      _maxValueInBaseUnit = maxValueInBaseUnit
      _minValueInBaseUnit = minValueInBaseUnit
      _incrementInBaseUnit = incrementInBaseUnit
    End Sub
    ''' <summary>
    ''' Works like the previous constructor but takes the value from another energy quantity through
    ''' the base constructor.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Energy_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
      MyBase.New(valueInBaseUnit)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
      _maxValueInBaseUnit = maxValueInBaseUnit
      _minValueInBaseUnit = minValueInBaseUnit
      _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Takes every number in the active unit of the given settings. The value is converted with
    ''' that unit before the base constructor runs.
    ''' </summary>
    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, _
                   ByVal valueInPresentationUnit As Double, _
                   Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, _
                   Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, _
                   Optional ByVal incrementInPresentationUnit As Double = 1)
      MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
      If Not presentationSettings Is Nothing Then
        _presentationSettings = presentationSettings.DeepCopy
        ' The settings must be assigned first, because this overload converts through
        ' PresentationUnit, which reads _presentationSettings.
        _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
        _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
        _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
      End If
    End Sub

#End Region

#Region "Private"


    ''' <summary>
    ''' Instance shortcut that converts with the currently active unit.
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
      Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function
    ''' <summary>
    ''' A derived energy unit converts the displayed number to the internal one, and a non-derived
    ''' energy unit returns the number unchanged. A unit of any other quantity raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As UnitsEnum, ByVal presentationValue As Double) As Double
      Dim sourceUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
      If sourceUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
        Dim sourceDerivedUnit As DerivedUnit = TryCast(sourceUnit, DerivedUnit)
        If Not sourceDerivedUnit Is Nothing Then
          Return sourceDerivedUnit.ConvertDisplayedToInternal(presentationValue)
        Else
          Return presentationValue
        End If
      Else
        Throw New System.InvalidCastException
      End If
    End Function
    Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
      Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function
    ''' <summary>
    ''' Inverse of ConvertPresentationValueToBaseValue, with the same handling of non-derived and
    ''' non-energy units.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As UnitsEnum, ByVal baseValue As Double) As Double
      Dim targetUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
      If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
        Dim targetDerivedUnit As DerivedUnit = TryCast(targetUnit, DerivedUnit)
        If Not targetDerivedUnit Is Nothing Then
          Return targetDerivedUnit.ConvertInternalToDisplayed(baseValue)
        Else
          Return baseValue
        End If
      Else
        Throw New System.InvalidCastException
      End If
    End Function

#End Region 'private
  End Class




End Namespace 'PhysicalQuantities
