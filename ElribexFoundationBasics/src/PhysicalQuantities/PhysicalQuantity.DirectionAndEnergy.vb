' Adds presentation behaviour to two physical-quantity types: a direction whose presentation value
' cannot be set, and an energy whose value can be changed. Each keeps its value, its lower and
' upper limits and its increment in base units. It converts them on the fly to and from the active
' unit held in a PresentationSettingsOfDouble. Conversions look up the unit with
' PhysicalUnit.GetInstance and use the DerivedUnit conversion routines; a unit of the wrong
' quantity raises an exception. Both classes copy through a constructor that takes the read-only
' interface, and DeepCopy and the + and - operators reuse it. The settings object must be assigned
' before any presentation conversion runs, because the active unit is read from it.
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel
Imports System.ComponentModel.DataAnnotations

Namespace PhysicalQuantities


    ''' <summary>
    ''' Read-only Physical Quantities of Direction with Presentation, Limits and Increments.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_Direction_readonly
        Inherits PhysicalQuantityOfDouble_Direction_readonly
        Implements IDeepCloneAndDeepCopy
        ''' <summary>
        ''' Reading returns the active unit stored in the settings. Setting accepts only keys of the
        ''' shared PresentationUnits dictionary; any other unit throws ArgumentException and leaves
        ''' the previous unit active, so later conversions only see listed units.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property


        ''' <summary>
        ''' Exposes the field that the copy constructor and DeepCopyInPlace deep-copy, so a new
        ''' instance gets its own settings instead of sharing the source's.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Shared field, so one dictionary serves every instance of this class. It is filled once
        ''' from _unitsystem when the type initializes and acts as the list the PresentationUnit
        ''' setter checks against.
        ''' </summary>
        Public Shared _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary()

        Public ReadOnly Property PresentationUnits() As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' The getter asks the base class indexer for the value in the active unit. The setter
        ''' always throws MemberAccessException; a changed value comes from the
        ''' PhysicalQuantityOfDoublePresentation_Direction objects built by DeepCopy or the
        ''' operators.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return DirectCast(Me, PhysicalQuantityOfDouble_Direction_readonly)(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                Throw New MemberAccessException
            End Set
        End Property

        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Limits are stored in base units and converted on every read and write, so switching
        ''' PresentationUnit changes the number shown here without touching the stored limit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The increment goes through the same conversion as the limits, as if it were an absolute
        ''' value.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Unconverted access to the stored limits and increment. The copy constructor reads these
        ''' three from its source, so they are the unit-independent form for transferring state.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Example: a presentation value of 3.14159 with the default format "######0.##" gives
        ''' "3.14", then a space and the active unit's UnitSymbol. A value of 0.004 gives "0", since
        ''' the format keeps at least one integer digit and at most two decimals.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Copy constructor used by DeepCopy and the operators. After the base part is built, the
        ''' settings are deep-copied so the new object never shares a settings object with the
        ''' source. The limits and increment are taken over in base units.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Direction_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Builds a quantity from a value already in base units. The settings start with the base
        ''' unit active, the given name and the format "######0.##". The default limits of negative
        ''' and positive infinity with increment 1 leave the range open, and the value is not
        ''' checked against the limits.
        ''' </summary>
        Public Sub New(
                        ByVal name As String,
                        ByVal valueInBaseUnit As Double,
                        Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                        Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                        Optional incrementInBaseUnit As Double = 1
                        )
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Same defaults as the constructor above, but the value comes from another direction
        ''' quantity passed to the base constructor. The name, limits and increment come from the
        ''' arguments, not from that quantity.
        ''' </summary>
        Public Sub New(
                       ByVal name As String,
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Direction_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' All numeric arguments are in the units of presentationSettings.ActiveUnit.
        ''' </summary>
        Public Sub New(
                       ByVal presentationSettings As PresentationSettingsOfDouble,
                       ByVal valueInPresentationUnit As Double,
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional incrementInPresentationUnit As Double = 1)
            ' The shared converter is used because no instance settings exist before the base
            ' constructor runs, so the unit must come straight from the argument.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                _presentationSettings = presentationSettings.DeepCopy()
                ' _presentationSettings was assigned on the line above; these instance conversions
                ' depend on that order, because they read PresentationUnit from that field.
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Converts from the currently active unit; it relies on _presentationSettings already
        ''' being set.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(ByVal displayedValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, displayedValue)
        End Function

        ''' <summary>
        ''' Accepts only units whose quantity is Direction and throws InvalidCastException for any
        ''' other. A DerivedUnit does its own display-to-internal conversion; any other direction
        ''' unit is treated as needing none and returns the number unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(ByVal unit As UnitsEnum, ByVal displayedValue As Double) As Double
            Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(unit)

            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                Dim du As DerivedUnit = TryCast(pu, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertDisplayedToInternal(displayedValue)
                Else
                    Return displayedValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Converts a stored base value into the currently active unit, with the same dependence on
        ''' _presentationSettings.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Mirror of the shared converter above using ConvertInternalToDisplayed. The same quantity
        ''' check and pass-through rule apply, so in a unit that is not a DerivedUnit the shown
        ''' values equal the stored base values.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(ByVal unit As UnitsEnum, ByVal baseValue As Double) As Double
            Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(unit)

            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                Dim du As DerivedUnit = TryCast(pu, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' The name lives in the presentation settings, so the copy constructor and DeepCopyInPlace
        ''' carry it along with the unit and format.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the caller's format string. Unlike
        ''' ToString(), no unit symbol is appended.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return DirectCast(Me, PhysicalQuantityOfDouble_Direction_readonly)(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' The result is a new PhysicalQuantityOfDoublePresentation_Direction copied from a, so it
        ''' keeps a's name, unit, format, limits and increment. b contributes only its internal base
        ''' value, so b's presentation unit has no effect. Example: a at base value 10 plus b at
        ''' base value 5 gives base value 15, shown in a's unit.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Direction_readonly, ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDoublePresentation_Direction
            Dim result As New PhysicalQuantityOfDoublePresentation_Direction(CType(a, IPhysicalQuantityOfDoublePresentation_Direction_readonly))
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Works like + but subtracts b's base value. No limits are applied, so a at 10 minus b at
        ''' 15 gives -5 even when a's minimum is 0.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Direction_readonly, ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDoublePresentation_Direction
            Dim result As New PhysicalQuantityOfDoublePresentation_Direction(CType(a, IPhysicalQuantityOfDoublePresentation_Direction_readonly))
            result._value -= b._value
            Return result
        End Operator

        ''' <summary>
        ''' Shadows the inherited DeepCopy and returns the
        ''' PhysicalQuantityOfDoublePresentation_Direction type. It is built by the copy
        ''' constructor, so its settings are independent of this instance.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Direction
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Direction_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim copy As New PhysicalQuantityOfDoublePresentation_Direction(CType(Me, IPhysicalQuantityOfDoublePresentation_Direction_readonly))
            Return copy
        End Function

        ''' <summary>
        ''' The value, the presentation settings, the limits and the increment are copied.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Direction)
            ' A Nothing target is ignored without error. The settings are written into the object
            ' the target already holds, through DeepCopyInPlace, rather than by reassigning the
            ' target's field.
            If target IsNot Nothing Then
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        ''' <summary>
        ''' Interface entry point that takes Object. DirectCast throws InvalidCastException for any
        ''' other type; Nothing passes through and is then ignored by the typed overload.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Direction = DirectCast(target, PhysicalQuantityOfDoublePresentation_Direction)
            DeepCopyInPlace(typedTarget)
        End Sub

    End Class


    ''' <summary>
    ''' Physical Quantities of Energy with Presentation, Limits and Increments.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_Energy
        Inherits PhysicalQuantityOfDouble_Energy
        Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Energy
        ''' <summary>
        ''' Same rule as the direction class: only keys of the shared PresentationUnits dictionary
        ''' are accepted, and others throw ArgumentException.
        ''' </summary>
        Public Shadows Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property


        ''' <summary>
        ''' Also implements the settings interface member, so code working through
        ''' IPresentationSettingsOfDouble reaches the same settings object that DeepCopyInPlace
        ''' updates.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPresentationSettingsOfDouble.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' One shared dictionary for all energy instances, loaded once from _unitsystem. It is a
        ''' separate field from the direction class's dictionary.
        ''' </summary>
        Public Shared _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary()

        Public Overloads ReadOnly Property PresentationUnits() As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes go through Value(unit) with the active unit. Setting therefore converts
        ''' the displayed number into the base value stored in _value.
        ''' </summary>
        Public Shadows Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationValue
            Get
                Return Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        Public Shadows Property PresentationFormat As String Implements IPresentationSettingsOfDouble.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' The base unit and DefaultAndBase return the stored number directly. Any other unit must
        ''' report the Energy quantity and is cast with DirectCast, so an energy unit that is not a
        ''' DerivedUnit throws InvalidCastException, as does a unit of another quantity.
        ''' </summary>
        Public Shadows Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationMinValue
            Get
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Get
            Set(ByVal value As Double)

                ' The setter mirrors the getter: the number is read as being in the active unit
                ' and stored converted to base units.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same scheme as PresentationMinValue, applied to the upper limit.
        ''' </summary>
        Public Shadows Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationMaxValue
            Get

                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Get
            Set(ByVal value As Double)

                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same scheme applied to the increment, which is converted like an absolute value rather
        ''' than as a difference.
        ''' </summary>
        Public Shadows Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.PresentationIncrement
            Get

                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Get
            Set(ByVal value As Double)

                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Set
        End Property


        ''' <summary>
        ''' Unconverted access to the stored limits and increment; the copy constructor reads these
        ''' three from its source.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Gives the presentation value in PresentationFormat, then a space and the active unit's
        ''' symbol. With the default format, 1234.567 shows as "1234.57".
        ''' </summary>
        Public Overloads Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.ToString
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Copy constructor behind DeepCopy and the operators. Settings are deep-copied, so the
        ''' copy and the source can change units or formats independently.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Energy_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value defaults to 0 in base units. The new settings have the base unit active and
        ''' the format "######0.##", and the limits default to an open range with increment 1.
        ''' Nothing checks the value against the limits.
        ''' </summary>
        Public Sub New(
                        ByVal iname As String,
                        Optional invalue As Double = 0,
                        Optional minValue As Double = Double.NegativeInfinity,
                        Optional maxValue As Double = Double.PositiveInfinity,
                        Optional increment As Double = 1
                        )
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Passes the other energy quantity to the base constructor for the value. The name, limits
        ''' and increment come from the arguments.
        ''' </summary>
        Public Sub New(
                       ByVal iname As String,
                       ByVal invalue As PhysicalQuantityOfDouble_Energy_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' The name is read from the settings, so it follows the settings through copies.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the caller's format; no unit symbol is
        ''' added.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' The result copies a's presentation state, limits and increment, and only b's base _value
        ''' is added. Example: 2 plus 3 in base units gives 5, shown in a's unit. No limit check
        ''' happens.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Energy, ByVal b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDoublePresentation_Energy
            Dim result As New PhysicalQuantityOfDoublePresentation_Energy(CType(a, IPhysicalQuantityOfDoublePresentation_Energy_readonly))
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Subtracts b's base value from a copy of a, with the same copying rules as + and no limit
        ''' check.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Energy, ByVal b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDoublePresentation_Energy
            Dim result As New PhysicalQuantityOfDoublePresentation_Energy(CType(a, IPhysicalQuantityOfDoublePresentation_Energy_readonly))
            result._value -= b._value
            Return result
        End Operator

        ''' <summary>
        ''' Shadows the inherited Value so reads and writes use _value directly, in base units and
        ''' without any limit check.
        ''' </summary>
        Public Shadows Property Value As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' For the base unit or DefaultAndBase, reads and writes go straight to _value. Other
        ''' energy units are cast with DirectCast to DerivedUnit and converted. Units of other
        ''' quantities throw NotImplementedException here, unlike the InvalidCastException the limit
        ''' properties throw.
        ''' </summary>
        Public Shadows Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns an independent copy built through the copy constructor, typed as this class
        ''' rather than the base.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Energy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Energy Then Throw New Exception("wrong DeepCopy called")
            Dim copy As New PhysicalQuantityOfDoublePresentation_Energy(CType(Me, IPhysicalQuantityOfDoublePresentation_Energy_readonly))
            Return copy
        End Function

        ''' <summary>
        ''' A Nothing target is ignored. The base class copies its own part first, then the settings
        ''' are written into the target's existing settings object, and the limits and increment
        ''' follow in base units.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Energy)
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
