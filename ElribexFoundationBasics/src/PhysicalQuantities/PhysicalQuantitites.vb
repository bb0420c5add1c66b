' Wraps a sound pressure equivalence level (C filter) quantity with presentation data: a display
' name, an active unit, a number format, and min, max and increment limits that are stored in the
' base unit. Two classes mirror each other, a mutable one and one that derives from the readonly
' quantity. Each reads its active unit and format from a PresentationSettingsOfDouble object. When
' the active unit is not the base unit, each converts between base and presentation values through
' Units.DerivedUnit. The unit dictionary is built once per class in the shared constructor, copies
' deep-copy the settings, and the + and - operators always return a new mutable instance.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter)
        Implements ICloneable

        ''' <summary>
        ''' Validates against PresentationUnits before storing, so ToString can later look up the
        ''' active unit's symbol in that same dictionary without a missing key; an unknown unit
        ''' raises ArgumentException and leaves the active unit unchanged.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live settings object, not a copy, so changes a caller makes through it alter
        ''' this instance's active unit, format and name directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes through the unit-aware Value(u) property using the active unit, so
        ''' setting 70 while a derived unit is active stores the converted base value in _value, not
        ''' 70 itself.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase both mean no conversion. For example, with
                ' either active, a stored minimum of -10 is returned as -10. Any other unit is
                ' looked up and must belong to this quantity, otherwise InvalidCastException is
                ' thrown.
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        ' DirectCast throws InvalidCastException if a unit of this quantity is not
                        ' a DerivedUnit, unlike the TryCast path in the readonly class, which
                        ' falls back to the unconverted value.
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        Return j.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Stores the limit as given; nothing in this class compares it with the maximum or
                ' with the current value.
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        _minValueInBaseUnit = j.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same branching as PresentationMinValue, applied to the upper limit, which defaults to
        ''' positive infinity.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        Return j.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        _maxValueInBaseUnit = j.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The increment goes through the same ConvertInternalToDisplayed and
        ''' ConvertDisplayedToInternal calls as absolute values, so what a derived unit's conversion
        ''' does to a step size depends entirely on that DerivedUnit implementation.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        Return j.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        _incrementInBaseUnit = j.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Direct access to the stored limit with no unit conversion, used by the copy constructors
        ''' to read a source object's limits.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Formats the value in the active unit and appends that unit's symbol. With the default
        ''' format "######0.##", a value of 63.456 gives "63.46" followed by a space and the symbol,
        ''' and 0.5 gives "0.5".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Runs once for the class before first use; _presentationUnits is assigned here, in a
        ''' shared constructor, so one dictionary serves every instance.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Copy constructor used by DeepCopy and by both operators. The settings are deep-copied so
        ''' the new instance can change its unit or format without affecting the source.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Starts with the base unit active and the default format. Without explicit limits, min
        ''' and max are infinite and the increment is 1, all taken as base-unit values.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same defaults as the numeric constructor, but the initial value comes from an existing
        ''' readonly quantity handed to the base constructor.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum, iname, "######0.##")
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
        ''' Unlike the parameterless ToString, this returns only the number in the active unit,
        ''' formatted with the caller's format string, without a unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Builds a copy of a and adds b's raw _value in the base unit, so a itself is not
        ''' modified. For example, a at 60 plus b at 3 yields a new instance at 63 that keeps a's
        ''' settings and limits.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
            Dim i As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(a)
            i._value += b._value
            Return i
        End Operator

        ''' <summary>
        ''' Mirrors the + operator: a copy of a with b's base-unit value subtracted, for example 60
        ''' minus 3 gives a new instance at 57.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
            Dim i As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(a)
            i._value -= b._value
            Return i
        End Operator

        ''' <summary>
        ''' Unconverted base-unit value; use Value(u) or PresentationValue for other units.
        ''' </summary>
        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase both map straight to _value. Any other unit
                ' must belong to this quantity, otherwise NotImplementedException is thrown, not
                ' the InvalidCastException used by the limit properties.
                If u = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        Return j.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Get
            Set(Value As Double)
                ' Writing in a derived unit converts back to the base unit through
                ' ConvertDisplayedToInternal, so _value always holds a base-unit number.
                If u = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                        Dim j As Units.DerivedUnit = DirectCast(b, Units.DerivedUnit)
                        _value = j.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Shadows hides the base DeepCopy, so which version runs depends on the static type of the
        ''' reference. Calls through a base-typed variable get the base copy without presentation
        ''' data.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter Then Throw New Exception("wrong DeepCopy called")
            Dim a As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(Me)
            Return a
        End Function

        ''' <summary>
        ''' Copies the base state first, then copies the presentation settings into the target's
        ''' existing settings object rather than replacing it, so references to the target's
        ''' settings stay valid. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter).DeepCopyInPlace
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Same validation as the mutable class: only units present in PresentationUnits can become
        ''' active, otherwise ArgumentException is thrown.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reading goes through the base type's default indexed property for the active unit;
        ''' writing always throws MemberAccessException, so the value can only be set at
        ''' construction.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                Throw New MemberAccessException()
            End Set
        End Property

        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the mutable class, the limit properties here delegate to the shared conversion
        ''' helpers. A unit of this quantity that is not a DerivedUnit therefore passes values
        ''' through unchanged instead of failing a cast.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double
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
        ''' Builds the shared unit dictionary once for the readonly class from the same unit system
        ''' the mutable class uses, so both offer identical units.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Deep-copies the source's settings and takes its limits as base-unit values; the value
        ''' itself is copied by the base constructor.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numeric arguments are already in the base unit and are stored without conversion;
        ''' the base unit starts as the active unit.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Takes the value from another readonly quantity; the limits are still plain base-unit
        ''' numbers.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly._baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Here every number is given in the settings' active unit and converted to the base unit
        ''' before storing.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
            ' The shared overload is used because MyBase.New must come first and cannot use
            ' instance members; the unit is read straight from the argument.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                ' Settings are stored before the limits are converted, because the instance
                ' overload below reads PresentationUnit from _presentationSettings.
                _presentationSettings = presentationSettings.DeepCopy()
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Instance shortcut that converts from the currently active unit.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Resolves the unit and rejects one belonging to another quantity with
        ''' InvalidCastException. A DerivedUnit converts via ConvertDisplayedToInternal; any other
        ''' unit of this quantity is treated as the base unit, so the value returns unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            Dim a As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If a.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                Dim i As Units.DerivedUnit = TryCast(a, Units.DerivedUnit)
                If i IsNot Nothing Then
                    Return i.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

        ''' <summary>
        ''' Instance shortcut that converts to the currently active unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Inverse of ConvertPresentationValueToBaseValue with the same unit checks; a non-derived
        ''' unit of this quantity returns baseValue unchanged.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            Dim a As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If a.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                Dim i As Units.DerivedUnit = TryCast(a, Units.DerivedUnit)
                If i IsNot Nothing Then
                    Return i.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Returns only the number in the active unit, formatted with the caller's format string
        ''' and without a unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Even from a readonly operand, the result is a new mutable instance copied from a, with
        ''' b's base-unit value added; a is not written.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
            Dim i As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(a)
            i._value += b._value
            Return i
        End Operator

        ''' <summary>
        ''' Like +, returns a new mutable copy of a with b's base-unit value subtracted.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
            Dim i As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(a)
            i._value -= b._value
            Return i
        End Operator

        ''' <summary>
        ''' Returns a mutable presentation instance, not a readonly one, built through the mutable
        ''' class's copy constructor from this object.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim a As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter(Me)
            Return a
        End Function

        ''' <summary>
        ''' This copies _value, the presentation settings and the limits from this instance into
        ''' target. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter)
            ' Writes the target's fields directly instead of calling a base DeepCopyInPlace, and
            ' copies the settings into the target's existing settings object.
            If target IsNot Nothing Then
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        ''' <summary>
        ''' Untyped entry point of IDeepCloneAndDeepCopy. DirectCast throws InvalidCastException for
        ''' an object of another type, while Nothing casts to Nothing and is then ignored by
        ''' DeepCopyInPlace.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter)
            DeepCopyInPlace(a)
        End Sub

    End Class

End Namespace
