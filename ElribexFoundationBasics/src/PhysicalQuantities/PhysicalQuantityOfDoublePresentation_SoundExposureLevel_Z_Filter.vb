' Adds display state to a mutable Z-filter sound exposure level. A PresentationSettingsOfDouble
' holds the name, active unit and number format, and the minimum, maximum and increment are kept
' in the base unit. Reads and writes in a chosen unit follow one pattern. The base unit or
' DefaultAndBase passes the number straight through, while any other unit is looked up and, if it
' belongs to the Z-filter sound exposure level quantity, converted through its DerivedUnit
' conversions. Unlike the read-only variant, PresentationValue can be written through Value(unit).
' The shared constructor builds the unit dictionary that PresentationUnit checks, and the
' operators and DeepCopy return new instances.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter

        ''' <summary>
        ''' Setting this property ensures the unit is always contained in the list of presentation units.
        ''' </summary>
        Public Shadows Property PresentationUnit() As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationUnit
            Get
                Return Me._presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Units outside the shared dictionary are refused with ArgumentException, and the
                ' active unit stays as it was.
                If PresentationUnits.ContainsKey(value) Then
                    Me._presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Hands out the live settings object; setting its active unit directly skips the
        ''' dictionary check in PresentationUnit.
        ''' </summary>
        Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationSettings
            Get
                Return Me._presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits() As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        Public Shadows Property PresentationValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationValue
            Get
                ' Converts the stored base value into the active unit on each read; a write
                ' converts back the other way before storing.
                Return Me.Value(Me.PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(Me.PresentationUnit) = value
            End Set
        End Property
        Public Property PresentationFormat() As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        Public Shadows Property PresentationMinValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationMinValue
            Get
                ' The base unit and DefaultAndBase need no conversion, so the stored limit is
                ' returned as it is.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        ' CType throws InvalidCastException if a unit of this quantity is not a
                        ' DerivedUnit, so every non-base unit used here must be one.
                        Dim du = CType(u, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        ' A unit that belongs to another quantity is rejected.
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' The assigned number is read in the active unit and stored converted to the base
                ' unit, so set PresentationUnit first when giving limits in a particular unit.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(u, Units.DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        Public Shadows Property PresentationMaxValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationMaxValue
            Get
                ' Same unit handling as PresentationMinValue, applied to the stored maximum.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(u, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(u, Units.DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        Public Shadows Property PresentationIncrement() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.PresentationIncrement
            Get
                ' The step size goes through the same conversion as the limits, so a derived
                ' unit's ConvertInternalToDisplayed is applied to it as to any value.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(u, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim u = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(u, Units.DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        Public Shadows Property MinValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.MinValueInBaseUnit
            Get
                ' Raw access to the stored limit with no conversion, independent of the active
                ' unit.
                Return Me._minValueInBaseUnit
            End Get
            Set(value As Double)
                Me._minValueInBaseUnit = value
            End Set
        End Property
        Public Shadows Property MaxValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.MaxValueInBaseUnit
            Get
                Return Me._maxValueInBaseUnit
            End Get
            Set(value As Double)
                Me._maxValueInBaseUnit = value
            End Set
        End Property
        Public Shadows Property IncrementInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            ' Produces the value in the active unit, formatted with the active format, then a
            ' space and that unit's symbol; with the default format, 0.456 shows as 0.46 followed
            ' by the symbol.
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function
        Shared Sub New()
            ' Runs once for the type before first use; the dictionary it stores is shared by all
            ' instances and is the list that PresentationUnit accepts.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are deep-copied so the copy's unit and format can change independently;
            ' accepting the read-only interface lets a read-only instance become a mutable one.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            MyBase.New(invalue)
            ' Starts in the base unit with the format ######0.##; by default the value is 0, the
            ' limits span the whole double range and the step is 1.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            ' Takes its level from an existing read-only quantity; the limits and step are still
            ' base-unit numbers.
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        Public ReadOnly Property Name() As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter.ToString
            ' Returns only the formatted number in the active unit, without the unit symbol that
            ' ToString() appends.
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
            ' Works on a new copy of a, so a is not changed; the bonus's stored value is added to
            ' the stored base value.
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(a)
            result._value += b._value
            Return result
        End Operator

        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(a)
            ' Same as the addition, but subtracts the bonus's stored value from the copy.
            result._value -= b._value
            Return result
        End Operator

        ''' <summary>
        ''' Unit-free overload that reads and writes the stored base-unit value directly.
        ''' </summary>
        Public Overloads Property Value() As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Overloads Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase return the stored value directly, and another
                ' unit of this quantity is converted through its DerivedUnit. A unit of a
                ' different quantity throws NotImplementedException here, not the
                ' InvalidCastException used by the limit properties.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim physUnit = Units.PhysicalUnit.GetInstance(u)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(physUnit, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                ' The assigned number is taken to be in unit u and is converted back to the base
                ' unit before storing.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim physUnit = Units.PhysicalUnit.GetInstance(u)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        Dim du = CType(physUnit, Units.DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
            If TypeOf (Me) IsNot PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter Then Throw New Exception("wrong DeepCopy called")
            ' Built through the copy constructor, so the settings get a fresh deep copy and the
            ' limits are copied as base-unit numbers.
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(Me)
            Return result
        End Function

        Public shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter)
            ' A Nothing target is ignored. MyBase.DeepCopyInPlace runs first. The settings are
            ' then copied into the target's existing settings object, and the limits and step are
            ' copied as base-unit numbers.
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class
End Namespace
