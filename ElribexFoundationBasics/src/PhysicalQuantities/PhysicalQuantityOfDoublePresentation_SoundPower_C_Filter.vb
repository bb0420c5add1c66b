' Wraps a SoundPower_C_Filter quantity held in its base unit and adds presentation state: a
' settings object with the active unit, format and name, plus min, max and step bounds that are
' also kept in base units. Each presentation getter converts from the base unit to the active unit
' and each setter converts back through DerivedUnit. The base unit and DefaultAndBase skip
' conversion and pass values through unchanged. The shared constructor fills the unit dictionary
' once, and instances are built either from a readonly source or from a name and a base value.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
''' <summary>
'''  INFO C EN 15152 Electrotechnical and electronic sensor technology - Basis of physical size systems and derived quantities - Part 652: SoundPower_C_Filter
'''  NUTZVisible by user
'''  NUTZmigration_foundation
'''  NUTZBaseQuantity Name="" Dimension="" BaseUnitEnum="" BaseUnit="" BaseUnitSymbol="" Prefix=""
'''  NUTZPhysicalQuantity Name="" Dimension="" BaseUnitEnum="" BaseUnit="" BaseUnitSymbol="" Prefix="c" 
'''  NUTZ derived dimension="Physical[SoundPower_C_Filter]" 
'''  NUTZ derived unit=""
'''  </summary>
Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
  Inherits PhysicalQuantityOfDouble_SoundPower_C_Filter
  Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly
#Region "Constants"
  ''' <summary>
  ''' corresponding enum value of current Unit
  ''' </summary>
  Public Property PresentationUnit As UnitsEnum
    Get
      Return _presentationSettings.ActiveUnit
    End Get
    Set(value As UnitsEnum)
      ' Only keys of PresentationUnits are accepted; any other unit throws before the settings are
      ' changed, so the active unit stays as it was.
      If PresentationUnits.ContainsKey(value) Then
        _presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Exposes the settings field itself; the copy constructor calls DeepCopy on what it reads here
  ''' rather than storing the same object.
  ''' </summary>
  Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPresentationSettingsOfDouble.PresentationSettings
    Get
      Return _presentationSettings
    End Get
  End Property

  Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPresentationSettingsOfDouble.PresentationUnits
    Get
      Return _presentationUnits
    End Get
  End Property

#End Region 'Constants
#Region "Properties"
  ''' <summary>
  ''' the value (ACTIVE LANGUAGE) that is stored in DB with the selected and fixed unit of Presentationformat 
  ''' </summary>
  Public Property PresentationValue() As Double
    Get
      ' Reads through the unit-indexed Value, so the result is in the active unit; the setter
      ' converts back. With the base unit active, 12.5 is stored as 12.5.
      Return Me.Value(PresentationUnit)
    End Get
    Set(value As Double)
      Me.Value(PresentationUnit) = value
    End Set
  End Property

  ''' <summary>
  ''' the ACTIVE Presentationformat as string (CultureInfo = Currentthread.) that is stored in DB with the selected and fixed Presentationformat
  ''' </summary>
  Public Property PresentationFormat As String Implements IPresentationSettingsOfDouble.PresentationFormat
    Get
      Return _presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      _presentationSettings.ActiveFormat = value
    End Set
  End Property

  Public Property PresentationMinValue As Double Implements IPresentationSettingsOfDouble.PresentationMinValue
    Get
      ' Both the base unit and DefaultAndBase mean the stored number is already in the right unit.
      ' Any other unit must belong to SoundPower_C_Filter or InvalidCastException is thrown.
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        Return (_minValueInBaseUnit)
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum=PhysicalQuantities.SoundPower_C_Filter Then
          ' DirectCast throws InvalidCastException if the unit instance is not a DerivedUnit, even
          ' when its quantity matches.
          Dim tu1 = DirectCast(tu,DerivedUnit)
          Return tu1.ConvertInternalToDisplayed(_minValueInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      ' Mirrors the getter: a value typed in the active unit is converted to the base unit before
      ' it is stored.
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        _minValueInBaseUnit = value
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu, DerivedUnit)
          _minValueInBaseUnit = tu1.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as PresentationMinValue, applied to the upper bound.
  ''' </summary>
  Public Property PresentationMaxValue As Double Implements IPresentationSettingsOfDouble.PresentationMaxValue
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        Return (_maxValueInBaseUnit)
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum=PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu,DerivedUnit)
          Return tu1.ConvertInternalToDisplayed(_maxValueInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        _maxValueInBaseUnit = value
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu, DerivedUnit)
          _maxValueInBaseUnit = tu1.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The step goes through the same value conversion as min and max, so it is shown and entered in
  ''' the active unit.
  ''' </summary>
  Public Property PresentationIncrement As Double Implements IPresentationSettingsOfDouble.PresentationIncrement
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        Return (_incrementInBaseUnit)
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum=PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu,DerivedUnit)
          Return tu1.ConvertInternalToDisplayed(_incrementInBaseUnit)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Get
    Set(ByVal value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
        _incrementInBaseUnit = value
      Else
        Dim tu = PhysicalUnit.GetInstance(PresentationUnit)
        If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu, DerivedUnit)
          _incrementInBaseUnit = tu1.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property


  ''' <summary>
  ''' The base-unit accessors skip conversion entirely; they are what the copy constructor reads
  ''' from a source object.
  ''' </summary>
  Public Property MinValueInBaseUnit() As Double Implements IPresentationSettingsOfDouble.MinValueInBaseUnit
    Get
      Return _minValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      _minValueInBaseUnit = value
    End Set
  End Property

  Public Property MaxValueInBaseUnit() As Double Implements IPresentationSettingsOfDouble.MaxValueInBaseUnit
    Get
      Return _maxValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      _maxValueInBaseUnit = value
    End Set
  End Property

  Public Property IncrementInBaseUnit() As Double Implements IPresentationSettingsOfDouble.IncrementInBaseUnit
    Get
      Return _incrementInBaseUnit
    End Get
    Set(ByVal value As Double)
      _incrementInBaseUnit = value
    End Set
  End Property


  ''' <summary>
  ''' Formats PresentationValue with the active format and appends the symbol looked up in
  ''' PresentationUnits. With format "######0.##", 3.5 gives "3.5" and 7 gives "7" because # digits
  ''' are optional. An active unit missing from the dictionary makes Item throw
  ''' KeyNotFoundException.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits.Item(PresentationUnit).UnitSymbol}"
  End Function

#End Region ' Properties
#Region "Construction and Deserialization"
  ''' <summary>
  ''' Runs once per type before first use. PresentationUnit validation and ToString both depend on
  ''' the dictionary it loads.
  ''' </summary>
  Shared Sub New()
    _presentationUnits = _unitsystem.GetDictionary()
  End Sub

  ''' <summary>
  ''' Copies the value through the base constructor and the bounds as raw base values. The settings
  ''' are copied with DeepCopy, so changing the unit on the copy does not reach the source's
  ''' settings object.
  ''' </summary>
  Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly)
    MyBase.New(sourceObject)
    _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
    _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub

  ''' <summary>
  ''' invalue is in the base unit and defaults to 0. The active unit starts as the base unit with
  ''' format "######0.##". Min and max default to negative and positive infinity, and the step to 1,
  ''' all in base units.
  ''' </summary>
  Public Sub New(iname$, Optional invalue As Double=0.0, Optional minValue#=Double.NegativeInfinity, Optional maxValue As Double=Double.PositiveInfinity, Optional increment As Double = 1.0)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub
  ''' <summary>
  ''' Same as the numeric overload, but the starting value comes from a readonly quantity passed to
  ''' the base constructor.
  ''' </summary>
  Public Sub New(iname$, invalue As PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly, Optional minValue#=Double.NegativeInfinity, Optional maxValue As Double=Double.PositiveInfinity, Optional increment As Double = 1.0)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub

  ''' <summary>
  ''' name for Presentationformat which is stored in DB 
  ''' </summary>
  Public ReadOnly Property Name$
    Get
      Return _presentationSettings.Name
    End Get
  End Property

  ''' <summary>
  ''' for situations where the format is defined elsewehere ('if we need locale dependency')
  ''' </summary>
  Public Overloads Function ToString(format$) As String
    ' Uses the caller's format only for this call; it is not stored, and unlike the parameterless
    ' ToString no unit symbol is appended.
    Return [Value](_presentationSettings.ActiveUnit).ToString(format)
  End Function
#End Region
#Region "Value"

  ''' <summary>
  ''' Reads and writes the raw base value; nothing here checks it against the min and max bounds.
  ''' </summary>
  Public Overloads Property Value As Double
    Get
      Return _value
    End Get
    Set(value As Double)
      _value = value
    End Set
  End Property

  ''' <summary>
  ''' Converts between the base value and unit u. A unit of another quantity throws
  ''' NotImplementedException here, whereas the bound properties throw InvalidCastException for the
  ''' same case.
  ''' </summary>
  Public Overloads Property Value(u As UnitsEnum) As Double
    Get
      If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
        Return _value
      Else
        Dim tu = PhysicalUnit.GetInstance(u)
        If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu, DerivedUnit)
          Return tu1.ConvertInternalToDisplayed(_value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Get
    Set(Value As Double)
      If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
        _value = Value
      Else
        Dim tu = PhysicalUnit.GetInstance(u)
        If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
          Dim tu1 = DirectCast(tu, DerivedUnit)
          _value = tu1.ConvertDisplayedToInternal(Value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Set
  End Property

#End Region 'Value
#Region "DeepCopy"

  ''' <summary>
  ''' Builds a new instance through the copy constructor. The cast to the readonly interface selects
  ''' that overload over the name-based ones.
  ''' </summary>
  Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
    If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter Then Throw New Exception("wrong DeepCopy called")
    Return New PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter(DirectCast(Me, IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly))
  End Function

  ''' <summary>
  ''' Writes this instance's state into an existing target instead of allocating one.
  ''' </summary>
  Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter)
    If target IsNot Nothing Then
      ' A Nothing target is ignored. The base state, the settings, min, max and step are
      ' copied.
      MyBase.DeepCopyInPlace(target)
      ' The settings are copied into the target's own settings object, so the target keeps its
      ' reference; the bounds are assigned to fields directly, bypassing the properties.
      _presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target._maxValueInBaseUnit = _maxValueInBaseUnit
      target._minValueInBaseUnit = _minValueInBaseUnit
      target._incrementInBaseUnit = _incrementInBaseUnit
    End If
  End Sub

#End Region 'DeepCopy
End Class
End Namespace
