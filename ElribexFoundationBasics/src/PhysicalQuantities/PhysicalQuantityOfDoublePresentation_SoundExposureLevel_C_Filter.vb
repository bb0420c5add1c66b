' Holds a C-filtered sound exposure level that callers may change, together with presentation
' settings (active unit, format, name) and with minimum, maximum and increment kept in the base
' unit. Every unit-dependent member follows one pattern. The base unit or DefaultAndBase uses the
' stored number directly. Any other unit is fetched with PhysicalUnit.GetInstance, checked against
' this quantity and converted through DerivedUnit. The Value overloads defined here back
' PresentationValue and ToString, so the presentation value can be read and written. The copy
' constructor and DeepCopyInPlace hand limits over as base-unit numbers.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
  Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
    Inherits PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
    Implements ICloneable,
               IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly,
               IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter)

    ''' <summary>
    ''' One dictionary, taken from the inherited _unitsystem, is shared by every instance. It
    ''' decides which units the PresentationUnit setter accepts and where ToString finds unit
    ''' symbols.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary

#Region "Properties"
    ''' <summary>
    ''' The unit in which the PhysicalPresentation-value is wanted
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationUnit
      Get
        Return _presentationSettings.ActiveUnit
      End Get
      Set(ByVal value As UnitsEnum)
        ' A unit that is not a key raises ArgumentException and keeps the old active unit.
        If PresentationUnits.ContainsKey(value) Then
          _presentationSettings.ActiveUnit = value
        Else
          Throw New ArgumentException("Ungültige Einheit.")
        End If
      End Set
    End Property

    ''' <summary>
    ''' Returns the field itself, so changes made through it act on this object directly.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationSettings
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
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationValue
      Get
        ' Read and write both go through Value(u) with the active unit. Assigning 40 while the
        ' base unit is active stores 40 as it is; with a DerivedUnit active, _value receives that
        ' unit's internal equivalent.
        Return Value(PresentationUnit)
      End Get
      Set(value As Double)
        ' Me. is required here. VB names are case-insensitive, so a plain Value would mean the
        ' Double parameter.
        Me.Value(PresentationUnit) = value
      End Set
    End Property

    ''' <summary>
    ''' the format for displaying the numbers
    ''' </summary>
    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationFormat
      Get
        Return _presentationSettings.ActiveFormat
      End Get
      Set(value As String)
        _presentationSettings.ActiveFormat = value
      End Set
    End Property

    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationMinValue
      Get
        ' The base unit and DefaultAndBase return the stored number unchanged. Any other unit must
        ' belong to this quantity, else InvalidCastException. DirectCast also throws
        ' InvalidCastException when that unit is not a DerivedUnit.
        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          Return _minValueInBaseUnit
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            Return derivedUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)
          Else
            Throw New InvalidCastException
          End If
        End If
      End Get
      Set(value As Double)
        ' In a non-base unit the internal equivalent is stored, so the limit keeps its meaning
        ' when the active unit changes later.
        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          _minValueInBaseUnit = value
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            _minValueInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
          Else
            Throw New InvalidCastException
          End If
        End If
      End Set
    End Property

    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationMaxValue
      Get
        ' Same pattern as PresentationMinValue, applied to the upper limit.
        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          Return _maxValueInBaseUnit
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            Return derivedUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
          Else
            Throw New InvalidCastException
          End If
        End If
      End Get
      Set(value As Double)

        ' The number is read in the unit active at the moment of the call; change PresentationUnit
        ' first if the limit is given in another unit.
        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          _maxValueInBaseUnit = value
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            _maxValueInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
          Else
            Throw New InvalidCastException
          End If
        End If
      End Set
    End Property


    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationIncrement
      Get
        ' The step size is converted with the same DerivedUnit calls as a level value.
        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          Return _incrementInBaseUnit
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            Return derivedUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
          Else
            Throw New InvalidCastException
          End If
        End If

      End Get
      Set(value As Double)

        If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
          _incrementInBaseUnit = value
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            _incrementInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
          Else
            Throw New InvalidCastException
          End If
        End If

      End Set
    End Property

    ''' <summary>
    ''' These base-unit accessors skip all conversion. The copy constructor's source and
    ''' DeepCopyInPlace rely on them to move limits unchanged.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.MinValueInBaseUnit
      Get
        Return _minValueInBaseUnit
      End Get
      Set(value As Double)
        _minValueInBaseUnit = value
      End Set
    End Property

    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.MaxValueInBaseUnit
      Get
        Return _maxValueInBaseUnit
      End Get
      Set(value As Double)
        _maxValueInBaseUnit = value
      End Set
    End Property

    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.IncrementInBaseUnit
      Get
        Return _incrementInBaseUnit
      End Get
      Set(value As Double)
        _incrementInBaseUnit = value
      End Set
    End Property
#End Region

#Region "Methods"
    '''<summary>
    ''' if we have a printed value, we should
    ''' show its unit
    ''' </summary>
    Public Overrides Function ToString() As String
      ' With the default format "######0.##", 72.305 prints as "72.31" (or "72.3", depending on
      ' the double's binary value), then a space and the symbol from PresentationUnits.
      Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly)
      ' The base part is copied first. The settings come from the source's DeepCopy, and the
      ' limits arrive as base-unit numbers with no conversion.
      MyBase.New(sourceObject)
      _presentationSettings = sourceObject.PresentationSettings.DeepCopy
      _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
      _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
      _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <param name="iname">a String denoting the quantity</param>
    ''' <param name="invalue">the value as a double</param>
    ''' <param name="minValue">the lower limit[optional]</param>
    ''' <param name="maxValue">the upper limit[optional]</param>
    ''' <param name="increment">The length by which the property is changed (optional, default is 1)</param>
    Public Sub New(ByVal iname As String,
                   Optional ByVal invalue As Double = Nothing,
                   Optional ByVal minValue As Double = Double.NegativeInfinity,
                   Optional ByVal maxValue As Double = Double.PositiveInfinity,
                   Optional ByVal increment As Double = 1)
      ' For a Double, Optional = Nothing means 0, so omitting invalue starts the level at 0 in the
      ' base unit. The settings start with the base unit active and format "######0.##", so the
      ' limits are base-unit values too.
      MyBase.New(invalue)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
      _maxValueInBaseUnit = maxValue
      _minValueInBaseUnit = minValue
      _incrementInBaseUnit = increment
    End Sub

    ''' <summary>
    ''' ctor, 
    ''' </summary>
    ''' <param name="iname">a String denoting the quantity</param>
    ''' <param name="invalue">the value as PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly</param>
    ''' <param name="minValue">the lower limit[optional]</param>
    ''' <param name="maxValue">the upper limit[optional]</param>
    ''' <param name="increment">The length by which the property is changed (optional, default is 1)</param>
    Public Sub New(ByVal iname As String,
                   ByVal invalue As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly,
                   Optional ByVal minValue As Double = Double.NegativeInfinity,
                   Optional ByVal maxValue As Double = Double.PositiveInfinity,
                   Optional ByVal increment As Double = 1)
      ' Same as the overload above, but the level is taken from another quantity object through
      ' the base constructor.
      MyBase.New(invalue)
      _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
      _maxValueInBaseUnit = maxValue
      _minValueInBaseUnit = minValue
      _incrementInBaseUnit = increment
    End Sub

    ''' <summary>
    ''' the Name again is "read only" as well
    ''' </summary>
    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.Name
      Get
        ' There is no setter here; the name can change only through PresentationSettings.
        Return _presentationSettings.Name
      End Get
    End Property

    Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.ToString
      ' Uses the given format rather than PresentationFormat and omits the unit symbol. For
      ' example, format "0" on 72.6 gives "73".
      Return Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function

#End Region

#Region "Operators"
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
      ' Takes the mutable type as a. b's raw internal value is added to the copy's _value, so the
      ' offset acts in the base unit and a keeps its value.
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(a)
      Result._value += b._value
      Return Result
    End Operator

    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
      ' Subtracts b's raw internal value from a copy of a, so a keeps its value.
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(a)
      Result._value -= b._value
      Return Result
    End Operator
#End Region

#Region "Value"
    ''' <summary>
    ''' Overloads hides the inherited Value members with the same signatures. This one reads and
    ''' writes _value in the base unit with no conversion.
    ''' </summary>
    Public Overloads Property Value As Double
      Get
        Return _value
      End Get
      Set(value As Double)
        _value = value
      End Set
    End Property

    Public Overloads Property Value(ByVal u As UnitsEnum) As Double
      Get
        ' Unlike the presentation limit properties, a unit of another quantity here raises
        ' NotImplementedException, not InvalidCastException; callers that catch by type must allow
        ' for both.
        If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
          Return _value
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            Return derivedUnit.ConvertInternalToDisplayed(_value)
          Else
            Throw New NotImplementedException
          End If
        End If
      End Get
      Set(ByVal Value As Double)
        ' Writing in a DerivedUnit stores ConvertDisplayedToInternal of the given number. The base
        ' unit and DefaultAndBase store it unchanged.
        If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
          _value = Value
        Else
          Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
          If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
            Dim derivedUnit As DerivedUnit = DirectCast(unit, Units.DerivedUnit)
            _value = derivedUnit.ConvertDisplayedToInternal(Value)
          Else
            Throw New NotImplementedException
          End If
        End If
      End Set
    End Property
#End Region

#Region "IDeepCloneAndDeepCopy"
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter).DeepCopy
      'guarantee that only PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter and children can DeepCopy
      If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter Then Throw New Exception("wrong DeepCopy called")
      ' Built by the copy constructor above, which takes over settings and base-unit limits from
      ' this instance.
      Dim Result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(Me)
      Return Result
    End Function


    ''' <summary>
    ''' Overloads keeps the base class's DeepCopyInPlace reachable, and the body calls it through
    ''' MyBase for the inherited part.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter).DeepCopyInPlace
      If target IsNot Nothing Then
        ' The base class copies its part first, then the settings are copied. The limits
        ' and increment are copied in the base unit as well.
        MyBase.DeepCopyInPlace(target)
        _presentationSettings.DeepCopyInPlace(target._presentationSettings)
        target.MinValueInBaseUnit = _minValueInBaseUnit
        target.MaxValueInBaseUnit = _maxValueInBaseUnit
        target.IncrementInBaseUnit = _incrementInBaseUnit
      End If
    End Sub


#End Region

  End Class

End Namespace
