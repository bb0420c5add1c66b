' Wraps a log-level quantity and a mass quantity, each holding its value in a base unit, and adds
' what a display needs: a chosen unit, a number format, a name, and minimum, maximum and increment
' limits. Everything is stored in base units, and the Presentation* properties convert to and from
' the active unit on each read or write. The active unit, name and format live in a per-instance
' PresentationSettingsOfDouble object. The set of allowed units is one shared dictionary per
' class, filled once by the shared constructor. Copies, DeepCopy and DeepCopyInPlace deep-copy the
' settings so the source and the copy never share a settings object.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_LogLevel_readonly
        Inherits PhysicalQuantityOfDouble_LogLevel_readonly

#Region "Properties"

        ''' <summary>
        ''' The active unit is kept inside the settings object, not in a field here. The setter
        ''' accepts only keys of the shared PresentationUnits dictionary and throws
        ''' ArgumentException otherwise, leaving the previous unit in place.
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
        ''' Returns the live settings object, not a copy, so changes made through it, including its
        ''' ActiveUnit, take effect here directly without the dictionary check done by
        ''' PresentationUnit.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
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
        ''' Reads the value in the active unit through the class's default indexed property. The
        ''' setter always throws MemberAccessException, so on this type the value can only be read
        ''' through this property.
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
        ''' ToString uses this format. Instances built from a name start with "######0.##", which
        ''' prints at most two decimals and at least one integer digit.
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
        ''' The limit is stored in base units, so switching PresentationUnit changes what this
        ''' getter returns but never the stored limit. Both directions go through the instance
        ''' conversion helpers, which use the current active unit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        ''' <summary>
        ''' The increment is converted with the same helper as the limits, so it is treated like any
        ''' other value in the active unit.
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
        ''' These three base-unit accessors write the fields directly, with no conversion and no
        ''' check that min is below max or that the increment is positive.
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

#End Region

#Region "Public function Overrides"

        ''' <summary>
        ''' Formats the value in the active unit and appends the unit's symbol from the shared
        ''' dictionary. For example, 12.345 with "######0.##" and a symbol "dB" gives "12.35 dB".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructor and de-serialization invalidating methods"

        ''' <summary>
        ''' Runs once, before the first use of the class, so every instance validates and looks up
        ''' symbols against the same dictionary taken from the unit system.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' The settings are deep-copied so later unit or format changes on either object do not
        ''' reach the other. The limits are taken over as raw base-unit values, so no conversion is
        ''' needed.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_LogLevel_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' The name goes into new settings whose active unit is the base unit, so presentation
        ''' values equal base values until the unit changes. Default limits are the infinities and
        ''' the increment is 1, all stored unchanged.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Same as the constructor above, except that the value is taken from another log-level
        ''' quantity passed to the base constructor.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_LogLevel_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' The value is converted with the shared helper and the given settings' unit, because the
        ''' base constructor must run first and no instance settings exist yet at that point.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                ' Settings must be assigned first, because the instance helper reads the active
                ' unit from _presentationSettings. The limits and increment are then converted
                ' from the given settings' unit into base units.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

#End Region

#Region "Private functions"

        ''' <summary>
        ''' Uses whatever unit is active at the moment of the call.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        ''' <summary>
        ''' Looks up the unit and requires that it belongs to the LogLevel quantity, otherwise it
        ''' throws InvalidCastException. A DerivedUnit converts the displayed number to the internal
        ''' one. Any other log-level unit counts as the base unit, so the value passes through
        ''' unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                Dim derivedInput As DerivedUnit = TryCast(tunit, DerivedUnit)
                If derivedInput IsNot Nothing Then
                    Return derivedInput.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' The inverse of the conversion above, with the same unit check. A log-level unit that is
        ''' not a DerivedUnit returns the base value unchanged.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                Dim derivedInput As DerivedUnit = TryCast(tunit, DerivedUnit)
                If derivedInput IsNot Nothing Then
                    Return derivedInput.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

#End Region

#Region "Misc and stupid Functions"

        ''' <summary>
        ''' Reads the name from the settings object, so copies made with deep-copied settings carry
        ''' their own copy of the name.
        ''' </summary>
        Overloads ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property
        ''' <summary>
        ''' Formats the value in the active unit with the caller's format and appends no unit
        ''' symbol. For example, 3.14159 with "0.0" gives "3.1".
        ''' </summary>
        Overloads Function ToString(format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Math Operators"

        ''' <summary>
        ''' Returns a new writable quantity that copies a's value, settings and limits, then adds
        ''' b's raw base value. The sum is formed in base units, so the display units of the
        ''' operands do not matter, and min and max are not applied here.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_LogLevel_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevel
            Dim out As New PhysicalQuantityOfDoublePresentation_LogLevel(a)
            out._value += b._value
            Return out
        End Operator
        ''' <summary>
        ''' Same as +, but subtracts b's base value. The result keeps a's name, unit, format and
        ''' limits.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_LogLevel_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevel
            Dim out As New PhysicalQuantityOfDoublePresentation_LogLevel(a)
            out._value -= b._value
            Return out
        End Operator

#End Region

#Region "DeepCopy and DeepClone"

        ''' <summary>
        ''' Returns the writable type, built from Me, so the caller gets an independent, mutable
        ''' copy with its own settings.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevel
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_LogLevel_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDoublePresentation_LogLevel(Me)
            Return result
        End Function
        ''' <summary>
        ''' The value, the settings, min, max and increment are copied. A Nothing target is ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_LogLevel)
            If target IsNot Nothing Then
                target._value = _value
                ' The source settings are written into the target's existing settings object
                ' instead of replacing its reference, so anything that already holds the target's
                ' PresentationSettings sees the new unit, format and name.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub
        ''' <summary>
        ''' The interface entry point casts with CType, so an object of another type throws
        ''' InvalidCastException. Nothing casts to Nothing and is then ignored by DeepCopyInPlace.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim tt As PhysicalQuantityOfDoublePresentation_LogLevel = CType(target, PhysicalQuantityOfDoublePresentation_LogLevel)
            DeepCopyInPlace(tt)
        End Sub

#End Region

    End Class

    Partial Public Class PhysicalQuantityOfDoublePresentation_Mass
        Inherits PhysicalQuantityOfDouble_Mass

#Region "Properties"

        ''' <summary>
        ''' Same rule as for the log-level type: only units in this class's shared dictionary are
        ''' accepted, otherwise ArgumentException.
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
                Return _presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Unlike the log-level type, this is writable. Both directions go through
        ''' Value(PresentationUnit), which converts between the active unit and the stored base
        ''' value.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Value(PresentationUnit)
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
        ''' <summary>
        ''' The base unit and DefaultAndBase return the raw field. Any other unit must belong to the
        ''' Mass quantity, or InvalidCastException is thrown. It is then cast with DirectCast to
        ''' DerivedUnit, so a mass unit of another type also throws InvalidCastException, and no
        ''' value passes through unchanged as in the log-level helpers.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        Return derivedTUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Mirrors the getter: base units store the number as given, and a derived mass
                ' unit converts it to internal form before storing.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        _minValueInBaseUnit = derivedTUnit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion scheme as PresentationMinValue, applied to the maximum.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        Return derivedTUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        _maxValueInBaseUnit = derivedTUnit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion scheme as the limits, applied to the increment.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        Return derivedTUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim derivedTUnit As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        _incrementInBaseUnit = derivedTUnit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Raw base-unit accessors with no conversion and no consistency check against each other.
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

#End Region

#Region "Public function Overrides"

        ''' <summary>
        ''' Same formatting as the log-level type: the value in the active unit with the active
        ''' format, a space, then the symbol looked up in the shared dictionary.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructor and de-serialization invalidating methods"

        ''' <summary>
        ''' Fills this class's own shared dictionary once, before the first use of the class.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' The settings are deep-copied and the limits are taken over as base-unit values, so the
        ''' copy is independent of the source.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Mass_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Nothing for a Double parameter is 0, so leaving out invalue starts the quantity at 0 in
        ''' the base unit. The limits and increment are stored as given, in base units.
        ''' </summary>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = Nothing, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Takes the value from another mass quantity through the base constructor. Settings and
        ''' limits are set up as in the constructor above.
        ''' </summary>
        Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_Mass_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

#End Region

#Region "Misc and stupid Functions"

        Overloads ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property
        ''' <summary>
        ''' The value in the active unit, formatted with the caller's format and no unit symbol.
        ''' </summary>
        Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Math Operators"

        ''' <summary>
        ''' Copies a, including its settings and limits, and adds b's base value. The operands'
        ''' display units play no part, and the limits are not applied.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Mass, b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDoublePresentation_Mass
            Dim out As New PhysicalQuantityOfDoublePresentation_Mass(a)
            out._value += b._value
            Return out
        End Operator
        ''' <summary>
        ''' Same as +, but subtracts b's base value from the copy of a.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Mass, b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDoublePresentation_Mass
            Dim out As New PhysicalQuantityOfDoublePresentation_Mass(a)
            out._value -= b._value
            Return out
        End Operator

#End Region

#Region "Values"

        ''' <summary>
        ''' Shadows the base Value and reads or writes the stored number in the base unit with no
        ''' conversion.
        ''' </summary>
        Shadows Property Value() As Double
            Get
                Return MyBase._value
            End Get
            Set(ByVal value As Double)
                MyBase._value = value
            End Set
        End Property
        ''' <summary>
        ''' The base unit or DefaultAndBase returns the stored number. Any other unit must be a mass
        ''' unit held as a DerivedUnit, whose ConvertInternalToDisplayed gives the result. For
        ''' example, with a unit that scales by 1000, a stored 2 reads as whatever that conversion
        ''' yields for 2. A unit of another quantity throws NotImplementedException.
        ''' </summary>
        Shadows Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return MyBase._value
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim tdu As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        Return tdu.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' The setter mirrors the getter: the given number is converted to internal form
                ' through the same DerivedUnit before it overwrites the base value.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    MyBase._value = Value
                Else
                    Dim tunit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tunit.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim tdu As DerivedUnit = DirectCast(tunit, DerivedUnit)
                        MyBase._value = tdu.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#End Region

#Region "DeepCopy and DeepClone"

        ''' <summary>
        ''' Builds a new instance from Me through the copy constructor, so the result has its own
        ''' settings and the same base-unit value and limits.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Mass
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Mass Then Throw New Exception("wrong DeepCopy called")
            Dim tt As New PhysicalQuantityOfDoublePresentation_Mass(Me)
            Return tt
        End Function
        ''' <summary>
        ''' The base part is copied by MyBase.DeepCopyInPlace, then min, max, increment and the
        ''' settings are copied. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Mass)
            If target IsNot Nothing Then
                ' The base part, including the value, is copied first by the base overload. Then
                ' the limits are copied, and finally the settings are written into the target's
                ' existing settings object.
                MyBase.DeepCopyInPlace(target)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            End If
        End Sub

#End Region

    End Class

End Namespace
