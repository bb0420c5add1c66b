' Two temperature quantity classes, a mutable one and a read-only one, extend base-unit
' temperature values with presentation data: a settings object holding a name, an active display
' unit and a numeric format, plus a minimum, maximum and step increment. The value, range and
' increment are stored in the base unit, and presentation properties convert on each access
' through PhysicalUnit.GetInstance and the DerivedUnit conversion methods. A shared dictionary,
' filled once per class by the shared constructor, lists the units that may become active. Copy
' constructors, DeepCopy and DeepCopyInPlace copy the settings with their own deep-copy methods.
' The + and - operators combine raw base-unit values and return a new mutable instance.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' Mutable version
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_Temperature : Inherits PhysicalQuantityOfDouble_Temperature : Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly
#Region "Presentation Unit"
        ''' <summary>
        ''' The setter accepts only keys of the shared PresentationUnits dictionary and throws
        ''' ArgumentException for any other unit, leaving the active unit unchanged. Changing it
        ''' does not touch the stored base-unit value, range or increment; only the unit they are
        ''' converted to on read changes.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationUnit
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
#End Region

#Region "Presentation Settings"
        ''' <summary>
        ''' Returns the stored settings field itself. The copy constructors take a DeepCopy of it
        ''' instead, so a copy does not start out sharing this object.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Both its keys and its values are used here: the keys are the units the PresentationUnit
        ''' setter accepts, and ToString reads the UnitSymbol of the active unit's entry.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes through the default Value property in the active unit. A write converts
        ''' the given number back to the base unit before storing it, so the stored value stays in
        ''' the base unit whatever unit is active.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationValue
            Get
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                Me(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>
        ''' A .NET numeric format string used by the parameterless ToString. The constructors of
        ''' this class set it to "######0.##".
        ''' </summary>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#Region "Values"

        ''' <summary>
        ''' The getter returns the stored minimum unchanged when the active unit is the base unit or
        ''' DefaultAndBase. Otherwise it looks up the unit instance, requires it to be a temperature
        ''' unit and converts with ConvertInternalToDisplayed. The setter does the reverse with
        ''' ConvertDisplayedToInternal. A non-temperature unit raises InvalidCastException, and so
        ''' does CType when the unit instance is not a DerivedUnit.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationMinValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        Return dtu.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        _minValueInBaseUnit = dtu.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same conversion rules as PresentationMinValue, applied to the stored maximum.
        ''' </summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationMaxValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        Return dtu.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        _maxValueInBaseUnit = dtu.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same path as the range properties, except that a DerivedUnitShifted unit returns or
        ''' stores the increment unchanged rather than converting it. Only other derived temperature
        ''' units are scaled through ConvertInternalToDisplayed and ConvertDisplayedToInternal.
        ''' </summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationIncrement
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        If TypeOf tu Is DerivedUnitShifted Then
                            Return _incrementInBaseUnit
                        Else
                            Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                            Return dtu.ConvertInternalToDisplayed(_incrementInBaseUnit)
                        End If
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        If TypeOf tu Is DerivedUnitShifted Then
                            _incrementInBaseUnit = value
                        Else
                            Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                            _incrementInBaseUnit = dtu.ConvertDisplayedToInternal(value)
                        End If
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored bounds and increment with no unit conversion. The copy
        ''' constructors read these three properties, so a copy takes the numbers exactly without a
        ''' conversion round trip.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
#End Region 'values

#Region "Text"
        ''' <summary>
        ''' Formats PresentationValue with PresentationFormat and appends a space and the active
        ''' unit's symbol. With the format "######0.##", 21.456 becomes "21.46" and 3 becomes "3",
        ''' so the result reads "21.46 " followed by the symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function
#End Region 'Text

#Region "Konstruktoren"
        ''' <summary>
        ''' Runs once, before the class is first used, and fills the shared unit dictionary from the
        ''' unit system. All instances of this class share that dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' The source is cast to the plain temperature interface for the base constructor, and
        ''' DirectCast throws InvalidCastException if it does not implement it. The settings are
        ''' deep-copied, so later changes to the new object's settings do not reach the source. The
        ''' range and increment are copied in base units.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Temperature_readonly)
            MyBase.new(DirectCast(sourceObject, IPhysicalQuantityOfDouble_Temperature_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value and all range arguments are taken as base-unit numbers. With the defaults the
        ''' range is unbounded (-Infinity to +Infinity) and the increment is 1. The active unit
        ''' starts as the base unit.
        ''' </summary>
        Public Sub New(iname As String,
                      Optional invalue As Double = 0,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)
            MyBase.new(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the numeric constructor, except that the starting value comes from another
        ''' temperature quantity through the base constructor. The range and increment are again
        ''' base-unit numbers.
        ''' </summary>
        Public Sub New(iname As String,
                       invalue As PhysicalQuantityOfDouble_Temperature_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)
            MyBase.new(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region

        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike the parameterless ToString, it uses the caller's format and appends no unit
        ''' symbol. The number is still the value in the active unit, read through the default Value
        ''' property.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Copies a, including its settings and range, and then adds b's base-unit value to the
        ''' copy. For a = 20 and b = 5 in base units, the result holds 25 and keeps a's name and
        ''' active unit. Neither operand is changed, and b's presentation data is ignored.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Temperature, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDoublePresentation_Temperature
            Dim c As New PhysicalQuantityOfDoublePresentation_Temperature(a)
            c._value += b._value
            Return c
        End Operator

        ''' <summary>
        ''' Same as +, but b's base-unit value is subtracted: 20 minus 5 gives 25 minus 10, that is
        ''' 15... more simply, 20 - 5 yields 15 in base units with a's presentation settings.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Temperature, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDoublePresentation_Temperature
            Dim c As New PhysicalQuantityOfDoublePresentation_Temperature(a)
            c._value -= b._value
            Return c
        End Operator

        ''' <summary>
        ''' As the default property, it lets q(unit) read or write the value in any unit. The base
        ''' unit or DefaultAndBase reads and writes _value directly. Other temperature units go
        ''' through the DerivedUnit conversions, and CType throws InvalidCastException for a unit
        ''' that is not a DerivedUnit. A unit of another quantity throws NotImplementedException
        ''' here, not the InvalidCastException the range properties use.
        ''' </summary>
        Default Public Overloads Property Value(u As Units.UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        Return dtu.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                        Dim dtu As DerivedUnit = CType(tu, DerivedUnit)
                        _value = dtu.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Builds the copy through the interface copy constructor, so the value, the deep-copied
        ''' settings, the range and the increment are all carried over.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Temperature
            If Not (TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_Temperature) Then
                Throw New Exception("wrong DeepCopy called")
            End If
            Return New PhysicalQuantityOfDoublePresentation_Temperature(Me)
        End Function

        ''' <summary>
        ''' A target of Nothing is ignored. The base part, the presentation settings and the range
        ''' and increment fields set in this class are copied.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Temperature)
            If target IsNot Nothing Then
                ' The base part is copied first. The settings are then copied into the target's
                ' existing settings object, so the target keeps its own instance instead of
                ' pointing at this one's.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class


    ''' <summary>
    ''' Readonly Version
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_Temperature_readonly : Inherits PhysicalQuantityOfDouble_Temperature_readonly : Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly, IDeepCloneAndDeepCopy
#Region "Presentation Unit"
        ''' <summary>
        ''' Same validation as the mutable class: only keys of this class's shared PresentationUnits
        ''' dictionary are accepted.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationUnit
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
#End Region

#Region "Presentation Settings"
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property
#End Region

        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' The getter reads the inherited Value in the active unit. The setter always throws
        ''' MemberAccessException, so the value cannot be changed through this property. The
        ''' settings, range and increment remain writable.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationValue
            Get
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Throw New MemberAccessException
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#Region "Values"

        ''' <summary>
        ''' Both directions go through the private conversion helpers. Unlike the mutable class, a
        ''' temperature unit that is not a DerivedUnit passes the number through unchanged instead
        ''' of failing a cast.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.PresentationIncrement
            Get
                ' The increment is a step size, so a DerivedUnitShifted passes it through unchanged,
                ' as in the mutable version.
                If TypeOf PhysicalUnit.GetInstance(PresentationUnit) Is DerivedUnitShifted Then Return _incrementInBaseUnit
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                If TypeOf PhysicalUnit.GetInstance(PresentationUnit) Is DerivedUnitShifted Then
                    _incrementInBaseUnit = value
                Else
                    _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
                End If
            End Set
        End Property

        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
#End Region 'values

#Region "Text"
        ''' <summary>
        ''' Same output as the mutable ToString: the formatted value in the active unit, a space and
        ''' the unit symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function
#End Region 'Text

#Region "Konstruktoren"
        ''' <summary>
        ''' Fills this class's own shared unit dictionary once, independently of the mutable class.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Same copying as the mutable copy constructor: the settings are deep-copied, and the
        ''' range and increment are taken in base units.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Temperature_readonly)
            MyBase.new(DirectCast(sourceObject, IPhysicalQuantityOfDouble_Temperature_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers are in base units, and the active unit starts as the base unit, so nothing
        ''' is converted.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.new(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Temperature_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.new(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Here all numbers are in the given settings' active unit. The value is converted with the
        ''' shared overload, because the instance settings are not assigned until after MyBase.new.
        ''' The settings must be stored before the bounds are converted, since the instance helpers
        ''' read PresentationUnit from them. The increment goes through the PresentationIncrement
        ''' setter so that the DerivedUnitShifted rule applies.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
            MyBase.new(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings Is Nothing Then Exit Sub
            _presentationSettings = presentationSettings.DeepCopy
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            PresentationIncrement = incrementInPresentationUnit
        End Sub
#End Region

        ''' <summary>
        ''' Converts from the currently active unit; it depends on _presentationSettings already
        ''' being set.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' A temperature unit that is a DerivedUnit converts with ConvertDisplayedToInternal. Any
        ''' other temperature unit is treated as the base unit and returns the number unchanged. A
        ''' unit of another quantity throws InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                Dim dtu As DerivedUnit = TryCast(tu, DerivedUnit)
                If dtu IsNot Nothing Then
                    Return dtu.ConvertDisplayedToInternal(presentationValue)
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
        ''' Mirror of the shared presentation-to-base conversion, using ConvertInternalToDisplayed
        ''' with the same pass-through and exception rules.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If tu.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                Dim dtu As DerivedUnit = TryCast(tu, DerivedUnit)
                If dtu IsNot Nothing Then
                    Return dtu.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Reads through the inherited Value in the active unit and formats it without a unit
        ''' symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Builds a new mutable copy of a and adds b's base-unit value, so the result is changeable
        ''' while a stays untouched.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Temperature_readonly, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDoublePresentation_Temperature
            Dim c As New PhysicalQuantityOfDoublePresentation_Temperature(a)
            c._value += b._value
            Return c
        End Operator

        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Temperature_readonly, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDoublePresentation_Temperature
            Dim c As New PhysicalQuantityOfDoublePresentation_Temperature(a)
            c._value -= b._value
            Return c
        End Operator

        ''' <summary>
        ''' Returns the mutable class, not the read-only one, built through its interface copy
        ''' constructor, so the copy can be edited freely.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Temperature
            If Not (TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_Temperature_readonly) Then
                Throw New Exception("wrong DeepCopy called")
            End If
            Return New PhysicalQuantityOfDoublePresentation_Temperature(Me)
        End Function

        ''' <summary>
        ''' The value, the presentation settings, the range and the increment are written into
        ''' target. A target of Nothing does nothing.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Temperature)
            If target IsNot Nothing Then
                ' Writes the raw base-unit value field directly, so no unit conversion or
                ' base-class copy step is involved.
                target._value = Me._value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub


        ''' <summary>
        ''' DirectCast throws InvalidCastException when the target is not the mutable temperature
        ''' class. A Nothing target casts to Nothing, and the typed DeepCopyInPlace then ignores it.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            Dim specifictarget = DirectCast(target, PhysicalQuantityOfDoublePresentation_Temperature)
            DeepCopyInPlace(specifictarget)
        End Sub

        ''' <summary>
        ''' Private, so it is reachable only through IDeepCloneAndDeepCopy. Callers that pass a
        ''' typed mutable target bind to the public overload instead.
        ''' </summary>
        Private Overloads Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub

    End Class

End Namespace
