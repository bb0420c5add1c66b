' Adds display behaviour to angle and density quantities. Each object keeps its value and its
' minimum, maximum and increment in the base unit, plus a PresentationSettingsOfDouble holding a
' name, the active display unit and a number format. Reads and writes in the active unit go
' through conversions that look up the unit instance and, when it is a DerivedUnit of the matching
' quantity, call its displayed/internal conversion; base-unit accessors skip conversion. Each
' class's shared constructor builds the allowed display units once, and all instances share them.
' Copies deep-copy the settings, so a copy does not share its settings object with its source.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities


Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_Angle_readonly
        Inherits PhysicalQuantityOfDouble_Angle_readonly
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Active presentation unit
        ''' </summary>
        Public Property PresentationUnit() As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As Units.UnitsEnum)
                ' Only units found in the shared PresentationUnits dictionary are accepted. The
                ' unit is stored in the settings object, so every presentation accessor below
                ' follows the new unit from the next call on.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Active presentation settings
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the live settings object, not a copy, so changes made through it (unit,
                ' format, name) act on this instance directly.
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Dictionary containing all presentation units
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property


#Region "value"

        ''' <summary>
        ''' Value displayed in the active presentation unit
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                ' Converts the stored base value to the active unit on every read through the
                ' inherited unit-aware Value accessor, so changing PresentationUnit changes this
                ' result without touching the stored value.
                Return Value(PresentationUnit)
            End Get
            Set(Value As Double)
                ' This readonly type refuses every assignment. Here the value changes only through
                ' constructors, or when it is the source of a writable copy that is then modified.
                Throw New MemberAccessException
            End Set
        End Property


        ''' <summary>
        ''' Value formatted in the active presentation format
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Combines the converted value, formatted with the active format, a space and the
            ' active unit's symbol. With the default format "######0.##", 3.14159 prints as "3.14"
            ' and 0.5 as "0.5", because the single 0 forces one integer digit and at most two
            ' decimals are shown.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Format used to convert values to string
        ''' </summary>
        Public Property PresentationFormat() As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#Region "limits and increment"

#Region "in active unit"
        ''' <summary>
        ''' The limits and increment are kept only in the base unit. These properties convert on
        ''' each access, so the figures they report follow the active unit.
        ''' </summary>
        Public Property PresentationMinValue() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The assigned number is read in the unit active at that moment, so select
                ' PresentationUnit before setting limits in another unit.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The increment is converted with the same value conversion as the limits, not as a
        ''' difference, so this is exact only for units whose displayed/internal conversion has no
        ''' offset.
        ''' </summary>
        Public Property PresentationIncrement() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
#End Region

#Region "in base unit"

        ''' <summary>
        ''' Raw base-unit access with no conversion and no check that the minimum stays below the
        ''' maximum or that the value lies between them.
        ''' </summary>
        Public Property MinValueInBaseUnit() As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit() As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit() As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#End Region

        ''' <summary>
        ''' Runs once per type before first use. It fills the shared unit dictionary that
        ''' PresentationUnit validates against and that ToString reads symbols from.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub


        ''' <summary>
        ''' Copy constructor from a readonly presentation object
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Angle_readonly)
            ' The base constructor copies the value. The settings are deep-copied so that changing
            ' the unit or format on the copy leaves the source unchanged.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor with base unit
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            ' New settings start in the base unit with the given name and the two-decimal default
            ' format. The default limits of negative and positive infinity leave the range
            ' unbounded, and the default increment is 1 in the base unit.
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum(), name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor with base unit
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Angle_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            ' Same as the numeric overload, except that the value comes from another angle
            ' quantity and is handed to the base constructor as that object.
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum(), name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor with presentation unit, using the presentation settings to convert the value to base unit and store the limits and increment in the base unit
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0R)
            ' The value must be converted before any instance state exists, so the shared overload
            ' is used with the unit taken directly from the passed settings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                ' The settings must be assigned before the three conversions below, because the
                ' instance overload reads PresentationUnit from _presentationSettings. Infinite
                ' default limits pass through unchanged when the active unit is not a DerivedUnit.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Converts from the active unit by delegating to the shared overload.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(valueInPresentationUnit As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, valueInPresentationUnit)
        End Function

        ''' <summary>
        ''' Looks up the unit instance and rejects any unit whose quantity is not Angle with
        ''' InvalidCastException. A DerivedUnit converts its displayed value to the internal one.
        ''' Any other angle unit is treated as the base unit, so 10 entered in it is stored as 10.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(unit As Units.UnitsEnum, valueInPresentationUnit As Double) As Double
            Dim physicalUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)
            If physicalUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                Dim derivedunit As Units.DerivedUnit = TryCast(physicalUnit, Units.DerivedUnit)
                If derivedunit IsNot Nothing Then
                    Return derivedunit.ConvertDisplayedToInternal(valueInPresentationUnit)
                Else
                    Return valueInPresentationUnit
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function


        ''' <summary>
        ''' Inverse of ConvertPresentationValueToBaseValue, again using the active unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Same lookup and Angle check as the forward conversion. A DerivedUnit converts internal
        ''' to displayed, and a plain angle unit returns the base value unchanged.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(unit As Units.UnitsEnum, baseValue As Double) As Double
            Dim physicalUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)
            If physicalUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                Dim derivedunit As Units.DerivedUnit = TryCast(physicalUnit, Units.DerivedUnit)
                If derivedunit IsNot Nothing Then
                    Return derivedunit.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Public ReadOnly Property Name() As String
            Get
                ' The name lives in the settings object, so it travels with every deep copy and
                ' with DeepCopyInPlace.
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(ByVal format As String) As String
            ' Formats only the number in the active unit with the caller's format; unlike the
            ' parameterless ToString it appends no unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Angle_readonly, ByVal b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDoublePresentation_Angle
            ' The result is a writable copy of a, with a's name, settings, limits and increment.
            ' Only b's raw base value is added, so units never mix: a at 1.0 plus b at 0.5 in base
            ' units gives 1.5. The limits are not applied to the sum.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Angle(CType(a, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            vreturn._value += b._value
            Return vreturn
        End Operator

        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Angle_readonly, ByVal b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDoublePresentation_Angle
            ' Same as +, subtracting b's base value from the copy of a.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Angle(CType(a, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            vreturn._value -= b._value
            Return vreturn
        End Operator

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Angle
            If Not TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_Angle_readonly Then Throw New Exception("wrong DeepCopy called")

            ' Builds a writable angle object through the interface copy constructor, so the
            ' settings are deep-copied and the limits and increment are copied as values.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Angle(CType(Me, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            Return vreturn
        End Function

        ''' <summary>
        ''' Copies the value, presentation settings, limits and increment into target. A Nothing
        ''' target is ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Angle)
            If target IsNot Nothing Then
                ' Copies the raw base value, then writes the settings into the target's existing
                ' settings object instead of replacing it, then copies the limits and increment.
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType on an object of another type throws InvalidCastException. Nothing stays
            ' Nothing and is ignored by DeepCopyInPlace.
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Angle = CType(target, PhysicalQuantityOfDoublePresentation_Angle)
            DeepCopyInPlace(typedTarget)
        End Sub

    End Class

    Partial Public Class PhysicalQuantityOfDoublePresentation_Density
        Inherits PhysicalQuantityOfDouble_Density


        ''' <summary>
        ''' Active presentation unit
        ''' </summary>
        Public Property PresentationUnit() As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As Units.UnitsEnum)
                ' Same validation as the angle type: only units in the shared dictionary may
                ' become active.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Active presentation settings
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Dictionary containing all presentation units
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property


#Region "value"

        ''' <summary>
        ''' Value displayed in the active presentation unit
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                ' Goes through this class's shadowing Value(u) accessor, so a non-density unit
                ' raises NotImplementedException here.
                Return Value(PresentationUnit)
            End Get

            Set(Value As Double)
                ' Unlike the angle readonly type, this value is writable: the number is read in
                ' the active unit and stored after conversion to the base unit. With the base unit
                ' active, assigning 1000 stores 1000.
                Me.Value(PresentationUnit) = Value
            End Set
        End Property


        ''' <summary>
        ''' Format used to convert values to string
        ''' </summary>
        Public Property PresentationFormat() As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#Region "limits and increment"

#Region "in active unit"

        Public Property PresentationMinValue() As Double
            Get
                ' The base unit and DefaultAndBase return the stored figure without a unit lookup.
                ' Other units must be of quantity Density, or InvalidCastException is thrown.
                ' CType also throws InvalidCastException if that unit is not a DerivedUnit.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        Return derivedunit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Mirrors the getter: base unit or DefaultAndBase store the number as is, and a
                ' derived density unit converts displayed to internal before storing.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        _minValueInBaseUnit = derivedunit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationMaxValue() As Double
            Get
                ' Same conversion path as PresentationMinValue, applied to the maximum.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        Return derivedunit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Stores the maximum in the base unit after reading the assigned number in the
                ' active unit.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        _maxValueInBaseUnit = derivedunit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationIncrement() As Double
            Get
                ' The increment is converted like an absolute value, through the same derived-unit
                ' conversion as the limits.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        Return derivedunit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Stores the increment in the base unit, converting from the active unit unless
                ' that unit is the base unit or DefaultAndBase.
                If PresentationUnit = _baseunit.UnitsEnum() Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        _incrementInBaseUnit = derivedunit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

#End Region

#Region "in base unit"

        ''' <summary>
        ''' Raw base-unit accessors with no conversion and no ordering check between minimum,
        ''' maximum and value.
        ''' </summary>
        Public Property MinValueInBaseUnit() As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit() As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit() As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Value formatted in the active presentation format
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Same layout as the angle version: the number in the active unit and format, a space,
            ' then the active unit's symbol from the shared dictionary.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function
#End Region

        ''' <summary>
        ''' Fills the shared dictionary of allowed density display units once per type.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Copy constructor from a readonly presentation object
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Density_readonly)
            ' The value goes to the base constructor, while settings are deep-copied and the
            ' limits and increment are copied from the source.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers here are in the base unit. The value defaults to 0.0, the range to unbounded
        ''' and the increment to 1, and the settings start in the base unit with the default format.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0.0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum(), iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Takes the value from an existing density quantity; the other arguments behave as in the
        ''' numeric overload.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_Density_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum(), iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property


        Public Overloads Function ToString(ByVal format As String) As String
            ' Number only, in the active unit with the caller's format, with no symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Density, ByVal b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDoublePresentation_Density
            ' Copies a through its copy constructor, keeping its name, unit, format, limits and
            ' increment, then adds b's raw base value. The limits are not enforced on the result.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Density(a)
            vreturn._value += b._value
            Return vreturn
        End Operator

        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Density, ByVal b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDoublePresentation_Density
            ' Same as +, subtracting b's base-unit value.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Density(a)
            vreturn._value -= b._value
            Return vreturn
        End Operator

        ''' <summary>
        ''' Hides the inherited Value and reads or writes the raw base-unit field directly.
        ''' </summary>
        Public Shadows Property Value() As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Shadows Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase bypass the lookup. Any other density unit is
                ' cast to DerivedUnit (which throws InvalidCastException if it is not one), and a
                ' unit of another quantity raises NotImplementedException, unlike the limit
                ' properties.
                If u = _baseunit.UnitsEnum() Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        Return derivedunit.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(value As Double)
                ' The setter mirrors the getter, converting the displayed number to the internal
                ' base value before storing it.
                If u = _baseunit.UnitsEnum() Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        Dim derivedunit As Units.DerivedUnit = CType(unit, Units.DerivedUnit)
                        _value = derivedunit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Density
            If Not TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_Density Then Throw New Exception("wrong DeepCopy called")

            ' The copy constructor deep-copies the settings, so the returned object is independent
            ' of this one.
            Dim vreturn As New PhysicalQuantityOfDoublePresentation_Density(CType(Me, IPhysicalQuantityOfDoublePresentation_Density_readonly))
            Return vreturn
        End Function

        ''' <summary>
        ''' The base class copies its own state first, then the presentation settings are copied
        ''' into target, then the limits and increment. A Nothing target is
        ''' ignored.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Density)
            ' A Nothing target is ignored before any copying starts.
            If target Is Nothing Then Exit Sub
            ' The base class copies its own state first. The settings are then written into the
            ' target's existing settings object, followed by the base-unit limits and increment.
            MyBase.DeepCopyInPlace(target)
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End Sub

    End Class

End Namespace
