' Adds presentation behaviour to two quantity types, a read-only mass and a mutable plain number.
' Each type stores its value, minimum, maximum and increment in the base unit. It converts them on
' demand into the active unit, which is held with the name and number format in a settings object
' per instance. The active unit can only be set to a key of a unit dictionary that each type's
' shared constructor fills once from its unit system. Conversions look the unit up with
' PhysicalUnit.GetInstance and run through DerivedUnit.ConvertInternalToDisplayed or
' ConvertDisplayedToInternal. Copy constructors, the + and - operators and DeepCopy all build the
' new object through the interface copy constructor, which deep-copies the settings so that a copy
' does not share them with its source.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

#Region "PresentationMass"

    Partial Public Class PhysicalQuantityOfDoublePresentation_Mass_readonly
        Inherits PhysicalQuantityOfDouble_Mass_readonly

        ''' <summary>
        ''' The setter raises ArgumentException for any unit that is not a key of the shared
        ''' PresentationUnits dictionary. A valid unit is written into the settings object, so it
        ''' changes how every presentation property below is reported.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns this instance's own settings object rather than a copy, so unit, format or name
        ''' changes made through it act on this quantity directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return CType(_presentationSettings, PresentationSettingsOfDouble)
            End Get
        End Property

        ''' <summary>
        ''' All instances of the type share this dictionary, which is filled once in the shared
        ''' constructor.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' The getter reads the value in the active unit through the base class's default indexer.
        ''' The setter always throws MemberAccessException, because this type exposes the value only
        ''' for reading.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                Throw New MemberAccessException
            End Set
        End Property

        ''' <summary>
        ''' ToString uses this format. A newly named instance gets "######0.##", which prints
        ''' 3.14159 as "3.14", 1234.5 as "1234.5" and 0.004 as "0".
        ''' </summary>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' The bound stays stored in the base unit and is converted on every read, so switching
        ''' PresentationUnit changes the number returned here but not the stored bound. A value that
        ''' is set is read as being in the active unit, so choose the unit before setting the bound.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Follows the same scheme as PresentationMinValue: it is stored in the base unit and
        ''' converted to and from the active unit on each access.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The increment goes through the same conversion as a plain value, not as a difference
        ''' between two values.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Gives raw access to the stored base-unit bound with no conversion. The copy constructor
        ''' reads it this way from its source.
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
        ''' Formats the number in the active unit and appends that unit's symbol from the
        ''' dictionary. With the default format, 3.14159 becomes "3.14" followed by a space and the
        ''' symbol. An active unit that is not a key of the dictionary makes the lookup throw
        ''' KeyNotFoundException.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Runs once per type before first use, so every instance and the PresentationUnit validity
        ''' check see the same dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' The base constructor copies the value, and the settings are deep-copied so later unit or
        ''' format changes on the copy leave the source untouched. The bounds are copied as raw
        ''' base-unit numbers with no conversion.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Mass_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = CType(sourceObject.PresentationSettings.DeepCopy, PresentationSettingsOfDouble)
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The settings start in the base unit with the given name and the default format, and the
        ''' bounds are taken as base-unit values. The defaults leave the value unbounded on both
        ''' sides with a step of 1.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Works like the overload above, except that the base constructor takes the value from
        ''' another mass quantity.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Mass_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
            ' Uses the shared conversion overload with the passed settings' unit, because the
            ' instance settings do not exist yet while the base constructor runs.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                ' The settings must be stored before the bounds are converted, since the instance
                ' conversion reads PresentationUnit from them. For example, an increment of 1 in
                ' the active unit is stored as the base-unit equivalent of one such unit.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Converts from the current active unit.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' A mass unit that is a DerivedUnit converts the displayed number to the internal one. A
        ''' mass unit that is not derived is treated as the base unit, and the number is returned
        ''' unchanged. A unit of any other quantity raises InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim pU = PhysicalUnit.GetInstance(presentationUnit)
            If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                '
                ' Dieser Fall sollte streng genommen nicht eintreten
                '
                Dim tU As DerivedUnit = TryCast(pU, DerivedUnit)
                If tU IsNot Nothing Then
                    Return tU.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Converts into the current active unit, the inverse of the conversion into the base unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Mirrors the conversion into the base unit: derived mass units convert internal to
        ''' displayed, a non-derived mass unit returns the number as is, and other quantities throw
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim pU = PhysicalUnit.GetInstance(presentationUnit)
            If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                '
                ' Dieser Fall sollte streng genommen nicht eintreten
                '
                Dim tU As DerivedUnit = TryCast(pU, DerivedUnit)
                If tU IsNot Nothing Then
                    Return tU.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' The name lives in the settings, so it travels with the unit and format through DeepCopy
        ''' and DeepCopyInPlace.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike ToString(), this formats only the number in the active unit with the caller's
        ''' format and appends no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' The result is a mutable mass copied from a, so it keeps a's name, unit, format and
        ''' bounds. b's stored base-unit value is added directly: 2 plus 3 in the base unit gives 5,
        ''' whatever unit either operand displays. No bound is applied here.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Mass_readonly, b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDoublePresentation_Mass
            Dim toReturn As New PhysicalQuantityOfDoublePresentation_Mass(a)
            toReturn._value += b._value
            Return toReturn
        End Operator

        ''' <summary>
        ''' Works like +, but subtracts b's base-unit value: 5 minus 3 gives 2 in the base unit,
        ''' carrying a's settings and bounds.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Mass_readonly, b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDoublePresentation_Mass
            Dim toreturn As New PhysicalQuantityOfDoublePresentation_Mass(a)
            toreturn._value -= b._value
            Return toreturn
        End Operator

        ''' <summary>
        ''' Builds a mutable mass through the constructor that takes the read-only interface, so the
        ''' settings are deep-copied. Shadows hides the base DeepCopy only when the call is made
        ''' through this type.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Mass Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Mass).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Mass_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim r As New PhysicalQuantityOfDoublePresentation_Mass(CType(Me, IPhysicalQuantityOfDoublePresentation_Mass_readonly))
            Return r
        End Function

        ''' <summary>
        ''' Copies the value and bounds into target, then copies the settings into target's existing
        ''' settings object instead of replacing it, so references to that object stay valid. A
        ''' Nothing target makes this a no-op.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Mass) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Mass).DeepCopyInPlace
            If target IsNot Nothing Then
                target._value = _value
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType throws InvalidCastException for a target of another type. Nothing passes
            ' through the cast and reaches the no-op branch.
            Dim targetT As PhysicalQuantityOfDoublePresentation_Mass = CType(target, PhysicalQuantityOfDoublePresentation_Mass)
            Me.DeepCopyInPlace(targetT)
        End Sub

    End Class

#End Region

#Region "Presentation Number"

    Partial Public Class PhysicalQuantityOfDoublePresentation_Number
        Inherits PhysicalQuantityOfDouble_Number

        ''' <summary>
        ''' Validates the unit against the dictionary exactly as the mass type does.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return CType(_presentationSettings, PresentationSettingsOfDouble)
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Unlike the mass type, the value can be set in the active unit. Value(u) converts it into
        ''' the base unit before storing it.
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
                ' The base unit and DefaultAndBase both return the stored bound unchanged. Any
                ' other Number unit is cast with CType to DerivedUnit, which throws
                ' InvalidCastException if the unit is not derived. Units of other quantities throw
                ' InvalidCastException as well.
                If PresentationUnit = _baseunit.UnitsEnum Or
                        PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        Return dpU.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Mirrors the getter: a number given in the active unit is converted and stored in
                ' the base unit.
                If PresentationUnit = _baseunit.UnitsEnum Or
                       PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        _minValueInBaseUnit = dpU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                ' Follows the same branch pattern as PresentationMinValue: the base unit passes
                ' through, derived Number units convert, and anything else throws
                ' InvalidCastException.
                If PresentationUnit = _baseunit.UnitsEnum Or
                       PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        Return dpU.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' The number is read as being in the active unit, so change PresentationUnit first
                ' when setting bounds in a new unit.
                If PresentationUnit = _baseunit.UnitsEnum Or
                       PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        _maxValueInBaseUnit = dpU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationIncrement As Double
            Get
                ' The increment is converted like any plain value through the derived unit.
                If PresentationUnit = _baseunit.UnitsEnum Or
                       PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        Return dpU.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Stores the increment in the base unit after converting it from the active unit.
                If PresentationUnit = _baseunit.UnitsEnum Or
                       PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(PresentationUnit)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        _incrementInBaseUnit = dpU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gives raw base-unit access with no conversion, as read by the copy constructor.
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
        ''' Prints the formatted value in the active unit followed by a space and that unit's
        ''' symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Fills the shared dictionary once for the number type.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Deep-copies the settings and copies the bounds unchanged in the base unit, so the copy
        ''' can change unit or format on its own.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Number_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = CType(sourceObject.PresentationSettings.DeepCopy, PresentationSettingsOfDouble)
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value defaults to 0. The bounds and increment are taken as base-unit values, and the
        ''' settings start in the base unit.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment

        End Sub

        ''' <summary>
        ''' Takes the value from another number quantity through the base constructor.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_Number_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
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
        ''' Gives only the number in the active unit with the caller's format, without the symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Copies a, including its settings and bounds, then adds b's raw base-unit value without
        ''' any bound check.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Number, b As PhysicalQuantityOfDouble_Number_readonly) As PhysicalQuantityOfDoublePresentation_Number
            Dim toReturn As New PhysicalQuantityOfDoublePresentation_Number(a)
            toReturn._value += b._value
            Return toReturn
        End Operator

        ''' <summary>
        ''' Copies a and subtracts b's raw base-unit value.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Number, b As PhysicalQuantityOfDouble_Number_readonly) As PhysicalQuantityOfDoublePresentation_Number
            Dim toreturn As New PhysicalQuantityOfDoublePresentation_Number(a)
            toreturn._value -= b._value
            Return toreturn
        End Operator

        ''' <summary>
        ''' Reads and writes the raw base-unit number, with no conversion and no bound check.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                ' Both Or operands are always evaluated. The base unit and DefaultAndBase return
                ' the stored number. A Number unit is converted through DerivedUnit, and CType
                ' throws InvalidCastException if it is not derived. Other quantities throw
                ' NotImplementedException here, whereas the presentation bounds throw
                ' InvalidCastException.
                If u = _baseunit.UnitsEnum Or
                        u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(u)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        Return dpU.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                ' Takes a number given in unit u and stores it in the base unit, using the same
                ' branches as the getter.
                If u = _baseunit.UnitsEnum Or
                        u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim pU As PhysicalUnit
                    pU = PhysicalUnit.GetInstance(u)
                    If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                        Dim dpU As DerivedUnit = CType(pU, DerivedUnit)
                        _value = dpU.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds the copy through the constructor that takes the presentation interface, so the
        ''' settings are deep-copied.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Number Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Number).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Number Then Throw New Exception("wrong DeepCopy called")
            Dim r As New PhysicalQuantityOfDoublePresentation_Number(CType(Me, IPhysicalQuantityOfDoublePresentation_Number_readonly))
            Return r
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Number) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Number).DeepCopyInPlace
            ' A Nothing target leaves everything unchanged.
            If target IsNot Nothing Then
                ' The base part is copied first, then min, max and increment, and then the
                ' settings are copied into the target's own settings object.
                MyBase.DeepCopyInPlace(target)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            End If
        End Sub

    End Class

#End Region

End Namespace
