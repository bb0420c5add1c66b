' Gives the rainfall-rate and velocity quantities a presentation layer made of a name, an active
' display unit, a number format and a min/max/increment range. These are kept in a
' PresentationSettingsOfDouble object plus three base-unit fields. Each class fills a shared
' dictionary of allowed units in its shared constructor, and the PresentationUnit setter accepts
' only keys of that dictionary. Every Presentation* accessor converts between the active unit and
' the stored base-unit numbers through the unit's DerivedUnit conversion. Construction either
' deep-copies another presentation object or starts with the base unit active and a default
' format, and ToString then joins the converted value, the format and the unit symbol.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
Partial Public Class PhysicalQuantityOfDoublePresentation_RainfallRate
  Inherits PhysicalQuantityOfDouble_RainfallRate
  Public Property PresentationUnit As UnitsEnum
    Get
      Return _presentationSettings.ActiveUnit
    End Get
    Set(value As UnitsEnum)
      ' Only units listed in the shared dictionary are accepted, and anything else throws
      ' ArgumentException and leaves the active unit unchanged. Switching units does not touch the
      ' stored value or limits, only how they are read and written.
      If PresentationUnits.ContainsKey(value) Then
        _presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property
  ''' <summary>
  ''' Returns the live settings object rather than a copy, so changes made through it alter this
  ''' instance.
  ''' </summary>
  ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
    Get
      Return _presentationSettings
    End Get
  End Property
  ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
    Get
      Return _presentationUnits
    End Get
  End Property
  ''' <summary>
  ''' Reads and writes in the active unit by going through Value(u), while the stored number stays
  ''' in the base unit.
  ''' </summary>
  Property PresentationValue As Double
    Get
      Return Value(PresentationUnit)
    End Get
    Set(value As Double)
      Me.Value(PresentationUnit) = value
    End Set
  End Property
  Property PresentationFormat As String
    Get
      Return _presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      _presentationSettings.ActiveFormat = value
    End Set
  End Property
  ''' <summary>
  ''' The minimum is stored in the base unit and converted to the active unit on each read, so the
  ''' same stored limit shows as a different number after PresentationUnit changes. A matching unit
  ''' returns from inside the inner If, and any other falls through to InvalidCastException.
  ''' </summary>
  Property PresentationMinValue As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _minValueInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_minValueInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      ' A value given in the active unit is converted to the base unit before it is stored.
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _minValueInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          _minValueInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Handled exactly like PresentationMinValue, but for the maximum.
  ''' </summary>
  Property PresentationMaxValue As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _maxValueInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_maxValueInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _maxValueInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          _maxValueInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The step size goes through the same unit conversion as the limits.
  ''' </summary>
  Property PresentationIncrement As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _incrementInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_incrementInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _incrementInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          _incrementInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Gives direct base-unit access that bypasses the active unit, and the copy constructor reads it
  ''' from the source object.
  ''' </summary>
  Property MinValueInBaseUnit As Double
    Get
      Return _minValueInBaseUnit
    End Get
    Set(value As Double)
      _minValueInBaseUnit = value
    End Set
  End Property
  Property MaxValueInBaseUnit As Double
    Get
      Return _maxValueInBaseUnit
    End Get
    Set(value As Double)
      _maxValueInBaseUnit = value
    End Set
  End Property
  Property IncrementInBaseUnit As Double
    Get
      Return _incrementInBaseUnit
    End Get
    Set(value As Double)
      _incrementInBaseUnit = value
    End Set
  End Property
  ''' <summary>
  ''' Example: if the active-unit reading is 3.14159 and the format is the default "######0.##", the
  ''' result is "3.14" followed by a space and the unit symbol. The symbol is looked up in the
  ''' shared dictionary by the active unit.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
  End Function
  ''' <summary>
  ''' Runs once, before first use of the class, so every instance shares one read-only dictionary of
  ''' the units offered by the rainfall-rate unit system.
  ''' </summary>
  Shared Sub New()
    _presentationUnits = PhysicalQuantityOfDouble_RainfallRate_readonly._unitsystem.GetDictionary()
  End Sub
  ''' <summary>
  ''' The settings are deep-copied so the new object can change its unit or format without affecting
  ''' the source. The base constructor takes the value from the same source.
  ''' </summary>
  Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly)
    MyBase.New(sourceObject)
    _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
    _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub
  ''' <summary>
  ''' The name goes into a new settings object with the base unit as the active unit and the default
  ''' format. With the default arguments the range is unbounded and the increment is 1 in the base
  ''' unit.
  ''' </summary>
  Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_RainfallRate_readonly._baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub
  ''' <summary>
  ''' Same as the numeric overload, except that the starting value comes from an existing quantity
  ''' through the base constructor.
  ''' </summary>
  Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_RainfallRate_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_RainfallRate_readonly._baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub
  Public ReadOnly Property Name As String
    Get
      Return _presentationSettings.Name
    End Get
  End Property
  ''' <summary>
  ''' Formats only the number in the active unit, without the unit symbol that the parameterless
  ''' ToString appends.
  ''' </summary>
  Public Overloads Function ToString(format As String) As String
    Return Value(_presentationSettings.ActiveUnit).ToString(format)
  End Function

End Class

Partial Public Class PhysicalQuantityOfDoublePresentation_Velocity
  Inherits PhysicalQuantityOfDouble_Velocity
  Public Property PresentationUnit As UnitsEnum
    Get
      Return _presentationSettings.ActiveUnit
    End Get
    Set(value As UnitsEnum)
      ' Same rule as for rainfall rate, except that the unit must be a key of this class's
      ' dictionary, which is filled from the velocity unit system.
      If PresentationUnits.ContainsKey(value) Then
        _presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property
  ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
    Get
      Return _presentationSettings
    End Get
  End Property
  ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
    Get
      Return _presentationUnits
    End Get
  End Property
  Property PresentationValue As Double
    Get
      Return Value(PresentationUnit)
    End Get
    Set(value As Double)
      Me.Value(PresentationUnit) = value
    End Set
  End Property
  Property PresentationFormat As String
    Get
      Return _presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      _presentationSettings.ActiveFormat = value
    End Set
  End Property
  ''' <summary>
  ''' As in the rainfall-rate class, the value is converted from the stored base-unit minimum. Only
  ''' units of the Velocity quantity pass the check, and others end in InvalidCastException.
  ''' </summary>
  Property PresentationMinValue As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _minValueInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_minValueInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _minValueInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          _minValueInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  Property PresentationMaxValue As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _maxValueInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_maxValueInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      ' A value in the active unit is converted to base units before it is stored as the maximum.
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _maxValueInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          _maxValueInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Converted like the limits, using the conversion of the active velocity unit.
  ''' </summary>
  Property PresentationIncrement As Double
    Get
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        Return _incrementInBaseUnit
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_incrementInBaseUnit)
        End If
        Throw New InvalidCastException
      End If
    End Get
    Set(value As Double)
      If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
        _incrementInBaseUnit = value
      Else
        Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          _incrementInBaseUnit = s.ConvertDisplayedToInternal(value)
        Else
          Throw New InvalidCastException
        End If
      End If
    End Set
  End Property
  Property MinValueInBaseUnit As Double
    Get
      Return _minValueInBaseUnit
    End Get
    Set(value As Double)
      _minValueInBaseUnit = value
    End Set
  End Property
  Property MaxValueInBaseUnit As Double
    Get
      Return _maxValueInBaseUnit
    End Get
    Set(value As Double)
      _maxValueInBaseUnit = value
    End Set
  End Property
  Property IncrementInBaseUnit As Double
    Get
      Return _incrementInBaseUnit
    End Get
    Set(value As Double)
      _incrementInBaseUnit = value
    End Set
  End Property
  Public Overrides Function ToString() As String
    Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
  End Function
  ''' <summary>
  ''' Fills the velocity unit dictionary once, from the velocity unit system.
  ''' </summary>
  Shared Sub New()
    _presentationUnits = PhysicalQuantityOfDouble_Velocity_readonly._unitsystem.GetDictionary()
  End Sub
  ''' <summary>
  ''' Deep-copies the settings and copies the three base-unit fields, as the rainfall-rate copy
  ''' constructor does.
  ''' </summary>
  Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Velocity_readonly)
    MyBase.New(sourceObject)
    _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
    _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub
  ''' <summary>
  ''' Starts with the velocity base unit active, the default format, and by default an unbounded
  ''' range with an increment of 1.
  ''' </summary>
  Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_Velocity_readonly._baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub
  Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_Velocity_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
    MyBase.New(invalue)
    _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_Velocity_readonly._baseunit.UnitsEnum, iname, "######0.##")
    _maxValueInBaseUnit = maxValue
    _minValueInBaseUnit = minValue
    _incrementInBaseUnit = increment
  End Sub
  Public ReadOnly Property Name As String
    Get
      Return _presentationSettings.Name
    End Get
  End Property
  ''' <summary>
  ''' Returns only the number, in the active unit and with the caller's format.
  ''' </summary>
  Public Overloads Function ToString(format As String) As String
    Return Value(_presentationSettings.ActiveUnit).ToString(format)
  End Function

End Class

End Namespace
