' Wraps a density quantity and a direction quantity, each stored as a double in its base unit,
' together with presentation state. That state is a settings object holding a name, the active
' unit and a number format, plus a minimum, maximum and increment that are also kept in the base
' unit. Presentation values and limits are converted between the base unit and the active unit on
' each read and write, using the unit instance from PhysicalUnit.GetInstance, so switching the
' active unit only changes how the stored numbers are viewed. Each class has one shared dictionary
' of selectable units, filled in its shared constructor, and both the unit setter and ToString
' look units up there. The copy constructors deep-copy the settings, and the + and - operators
' build such a copy of the left operand before adjusting its raw base value.
Option Strict On
Option Explicit On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    ''' <summary>
    ''' Read-only presentation layer for density: the value cannot be written through
    ''' PresentationValue, but the active unit, the format and the limits stay writable.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Density_readonly
        Inherits PhysicalQuantityOfDouble_Density_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Presentation-Member"
        ''' <summary>
        ''' The active unit lives in the settings object. The setter accepts only keys of the shared
        ''' PresentationUnits dictionary, so an unknown unit raises ArgumentException and the
        ''' previous unit stays active.
        ''' </summary>
        Public Property PresentationUnit() As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal Value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                If PresentationUnits.ContainsKey(Value) Then
                    _presentationSettings.ActiveUnit = Value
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

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Shared by every instance and filled once in the shared constructor. It is both the
        ''' allow-list checked by PresentationUnit and the source of the symbol that ToString
        ''' appends.
        ''' </summary>
        Public Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit)

        ''' <summary>
        ''' Reads the base class's default indexed value in the active unit. The setter always
        ''' throws MemberAccessException, which keeps the value of this type read-only.
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                Return Me(PresentationUnit)
            End Get
            Set(ByVal Value As Double)
                Throw New MemberAccessException
            End Set
        End Property

        ''' <summary>
        ''' Format string passed to Double.ToString by the parameterless ToString; every constructor
        ''' that builds fresh settings starts it as "######0.##".
        ''' </summary>
        Public Property PresentationFormat() As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal Value As String)
                _presentationSettings.ActiveFormat = Value
            End Set
        End Property


        ''' <summary>
        ''' The minimum is stored in the base unit and converted with the current active unit on
        ''' every access. After a unit switch the same stored minimum reads back as a different
        ''' number, while its physical meaning stays fixed.
        ''' </summary>
        Public Property PresentationMinValue() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal Value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property
        ''' <summary>
        ''' Converted the same way as the minimum. A number written here is turned into base units
        ''' with the unit active at that moment, so changing PresentationUnit later does not alter
        ''' the stored maximum.
        ''' </summary>
        Public Property PresentationMaxValue() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal Value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property
        ''' <summary>
        ''' The increment goes through the same conversion functions as the limits, so it is handled
        ''' as if it were a value expressed in the active unit.
        ''' </summary>
        Public Property PresentationIncrement() As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal Value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the limits in the base unit, with no conversion; the copy constructors
        ''' read these members to carry the limits over unchanged.
        ''' </summary>
        Public Property MinValueInBaseUnit() As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _minValueInBaseUnit = Value
            End Set
        End Property
        Public Property MaxValueInBaseUnit() As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _maxValueInBaseUnit = Value
            End Set
        End Property
        Public Property IncrementInBaseUnit() As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _incrementInBaseUnit = Value
            End Set
        End Property


        ''' <summary>
        ''' Formats the presentation value with PresentationFormat and appends a space and the
        ''' symbol looked up in PresentationUnits. With the default format, a value of 1234.567 in
        ''' the active unit becomes "1234.57" followed by the symbol, and 0.004 becomes "0".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function
#End Region

#Region "Class Variables"

        ''' <summary>
        ''' Holds the display name, active unit and active format; the three limit fields below stay
        ''' in the base unit whatever unit is active.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
#End Region

#Region "Constructors"
        ''' <summary>
        ''' _unitsystem belongs to the base class; its dictionary is taken once here for the whole
        ''' type.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' Copy constructor. The base value comes from the source's base-type view, and the
        ''' settings are deep-copied so the new instance can change unit or format without touching
        ''' the source. The limits are copied as raw base-unit numbers.
        ''' </summary>
        Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Density_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Density_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Starts with the base unit active and the default format. The limits are base-unit
        ''' numbers, defaulting to an unbounded range from negative to positive infinity with an
        ''' increment of 1.
        ''' </summary>
        Sub New(ByVal name As String,
                ByVal valueInBaseUnit As Double,
                Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub
        ''' <summary>
        ''' Same as the previous constructor, except that the value comes from another density
        ''' quantity through the base-class constructor.
        ''' </summary>
        Sub New(ByVal name As String,
                ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Density_readonly,
                Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers are given in the unit active in presentationSettings. The value is converted
        ''' with the shared converter, because the base constructor runs before this instance has
        ''' settings. The limits are converted afterwards with the instance converter, which reads
        ''' the unit from _presentationSettings, so the settings must be assigned first.
        ''' </summary>
        Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
        ByVal valueInPresentationUnit As Double,
                Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInPresentationUnit As Double = 1.0)

            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If

        End Sub

#End Region

#Region "internal conversions"

        ''' <summary>
        ''' Converts with whatever unit is active when called; the limit setters and the settings
        ''' constructor depend on _presentationSettings already being set.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double

            'Ports to DerivedUnit Class
            Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)

        End Function
        ''' <summary>
        ''' Looks up the unit instance, and a unit of any quantity other than density raises
        ''' InvalidCastException. A density unit that is a DerivedUnit converts the displayed number
        ''' to the internal one; any other density unit returns the number unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, presentationValue As Double) As Double

            Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
            pUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(presentationUnit)

            If pUnit.PhysicalQuantitiesEnum = Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities.Density Then
                Dim dUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = TryCast(pUnit, Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                If dUnit IsNot Nothing Then
                    Return dUnit.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If

        End Function


        ''' <summary>
        ''' Instance counterpart of the base-to-presentation conversion, bound to the active unit;
        ''' the three presentation limit getters use it.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double

            'Ports to DerivedUnit Class
            Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)

        End Function
        ''' <summary>
        ''' Mirror of the presentation-to-base conversion, with the same quantity check and
        ''' exception. Derived units apply ConvertInternalToDisplayed, and any other density unit
        ''' returns the number as it is.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, baseValue As Double) As Double

            Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
            pUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(presentationUnit)

            If pUnit.PhysicalQuantitiesEnum = Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities.Density Then
                Dim dUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = TryCast(pUnit, Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                If dUnit IsNot Nothing Then
                    Return dUnit.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If

        End Function

#End Region

#Region "Methods"

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike the parameterless ToString, this overload formats only the number in the active
        ''' unit with the caller's format and appends no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Operators"
        ''' <summary>
        ''' The result is a new mutable density built from a. Only b's raw base value is used, and
        ''' no conversion is needed because both operands store base units. For example, base values
        ''' 5 and 3 give a result whose base value is 8, shown in a's active unit.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Density_readonly, b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDoublePresentation_Density

            Dim retVal As New PhysicalQuantityOfDoublePresentation_Density(a)
            retVal._value += b._value
            Return retVal

        End Operator
        ''' <summary>
        ''' Built like the + operator: a copy of a is made and b's base value is subtracted from it,
        ''' so base values 5 and 3 give 2.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Density_readonly, b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDoublePresentation_Density

            Dim retVal As New PhysicalQuantityOfDoublePresentation_Density(a)
            retVal._value -= b._value
            Return retVal
        End Operator
#End Region

#Region "Methods"

#Region "Common"
        ''' <summary>
        ''' Returns a new mutable density constructed from this instance, so the copy has a
        ''' different, writable type from the read-only source.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Density
            If TypeOf Me Is PhysicalQuantityOfDoublePresentation_Density_readonly = False Then Throw New Exception("wrong DeepCopy called")
            Dim retVal As New PhysicalQuantityOfDoublePresentation_Density(Me)
            Return retVal
        End Function

        ''' <summary>
        ''' Copies the value, the presentation settings, the minimum, maximum and increment into
        ''' target. A Nothing target is ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Density)
            If target IsNot Nothing Then
                target._value = Me._value
                ' The settings are copied into the target's existing settings object rather than
                ' replacing that reference.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        ''' <summary>
        ''' Interface entry point. CType raises InvalidCastException for a target of another type,
        ''' while a Nothing target converts to Nothing and DeepCopyInPlace then ignores it.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Density = CType(target, PhysicalQuantityOfDoublePresentation_Density)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

#End Region
    End Class

    ''' <summary>
    ''' Mutable presentation layer for direction. Unlike the density type, its PresentationValue can
    ''' be written, and it supplies its own unit-aware Value property that the presentation value
    ''' and ToString use.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Direction
        Inherits PhysicalQuantityOfDouble_Direction

#Region "Presentation-Member"
        ''' <summary>
        ''' Same rule as for density: only keys of the shared PresentationUnits dictionary are
        ''' accepted, and anything else raises ArgumentException.
        ''' </summary>
        Public Property PresentationUnit() As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal Value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                If PresentationUnits.ContainsKey(Value) Then
                    _presentationSettings.ActiveUnit = Value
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

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Shared by all direction instances and filled once by the shared constructor; it
        ''' validates PresentationUnit and supplies the symbol for ToString.
        ''' </summary>
        Public Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit)


        ''' <summary>
        ''' Reads and writes both go through Value(u) with the active unit, so a number written in
        ''' the active unit is stored as the converted base value.
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                Return Value(PresentationUnit)
            End Get
            Set(ByVal Value As Double)
                Me.Value(PresentationUnit) = Value
            End Set
        End Property
        Public Property PresentationFormat() As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal Value As String)
                _presentationSettings.ActiveFormat = Value
            End Set
        End Property


        ''' <summary>
        ''' When the active unit is the base unit or DefaultAndBase, the stored number is returned
        ''' directly. Otherwise the unit instance must belong to Direction, or InvalidCastException
        ''' is raised, and CType raises InvalidCastException too if the instance is not a
        ''' DerivedUnit.
        ''' </summary>
        Public Property PresentationMinValue() As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        Return dUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Same branches in reverse: for the base unit the number is stored unchanged,
                ' otherwise it is converted from displayed to internal before storing.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = Value
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        _minValueInBaseUnit = dUnit.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same branches and exceptions as PresentationMinValue, applied to the maximum.
        ''' </summary>
        Public Property PresentationMaxValue() As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        Return dUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = Value
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        _maxValueInBaseUnit = dUnit.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' The increment follows the same branches as the limits, so it too is converted as a value
        ''' in the active unit.
        ''' </summary>
        Public Property PresentationIncrement() As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        Return dUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = Value
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit
                    pUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)
                        _incrementInBaseUnit = dUnit.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw base-unit access to the limits with no conversion; the copy constructor reads these
        ''' from the source.
        ''' </summary>
        Public Property MinValueInBaseUnit() As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _minValueInBaseUnit = Value
            End Set
        End Property
        Public Property MaxValueInBaseUnit() As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _maxValueInBaseUnit = Value
            End Set
        End Property
        Public Property IncrementInBaseUnit() As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal Value As Double)
                _incrementInBaseUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Formats the presentation value with PresentationFormat and appends a space and the unit
        ''' symbol from PresentationUnits.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function
#End Region

#Region "Class Variables"

        ''' <summary>
        ''' Name, active unit and format; the limit fields below are always held in the base unit.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
#End Region

#Region "Constructors"
        ''' <summary>
        ''' _unitsystem belongs to the base class; its dictionary is taken once for the whole type.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' Accepts the presentation interface, so any implementation can be copied. The base value
        ''' reaches the base constructor through the read-only direction interface, the settings are
        ''' deep-copied, and the limits are copied as base-unit numbers.
        ''' </summary>
        Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Direction_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Direction_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' The defaults give a value of 0 in the base unit, an unbounded range and an increment of
        ''' 1. All numbers are in the base unit, which is also the active unit afterwards.
        ''' </summary>
        Sub New(ByVal iname As String,
            Optional ByVal invalue As Double = 0.0,
            Optional ByVal minValue As Double = Double.NegativeInfinity,
            Optional ByVal maxValue As Double = Double.PositiveInfinity,
            Optional ByVal increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Like the previous constructor, but the value is taken from another direction quantity
        ''' through the base-class constructor.
        ''' </summary>
        Sub New(ByVal iname As String,
                ByVal invalue As PhysicalQuantityOfDouble_Direction_readonly,
                Optional ByVal minValue As Double = Double.NegativeInfinity,
                Optional ByVal maxValue As Double = Double.PositiveInfinity,
                Optional ByVal increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region

#Region "Methods"

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the caller's format; no unit symbol is
        ''' added.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Operators"
        ''' <summary>
        ''' Copies a through the copy constructor, including its deep-copied settings and limits,
        ''' then adds b's raw base value. No conversion is needed because both operands store base
        ''' units.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Direction, ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDoublePresentation_Direction
            Dim retval As New PhysicalQuantityOfDoublePresentation_Direction(a)
            retval._value += b._value
            Return retval
        End Operator
        ''' <summary>
        ''' Built like the + operator, subtracting b's base value from the copy of a; with base
        ''' values 5 and 3 the result holds 2.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Direction, ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDoublePresentation_Direction
            Dim retval As New PhysicalQuantityOfDoublePresentation_Direction(a)
            retval._value -= b._value
            Return retval
        End Operator
#End Region

#Region "Unit-conversion"
        ''' <summary>
        ''' Converts between the stored base value and unit u. The base unit and DefaultAndBase both
        ''' map straight to _value. Any other unit must be a Direction DerivedUnit; a unit of
        ''' another quantity raises NotImplementedException, and a non-derived instance fails in
        ''' CType with InvalidCastException.
        ''' </summary>
        Public Overloads Property Value(ByVal u As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)

                        Return dUnit.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If

                End If
            End Get
            Set(ByVal Value As Double)
                ' The setter mirrors the getter: a base-unit number is stored as it is, and any
                ' other number goes through ConvertDisplayedToInternal before being stored.
                If (u = _baseunit.UnitsEnum) Or (u = Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase) Then
                    _value = Value
                Else
                    Dim pUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        Dim dUnit As DerivedUnit = CType(pUnit, DerivedUnit)

                        _value = dUnit.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If

                End If
            End Set
        End Property

#End Region

#Region "Methods"

#Region "Common"
        ''' <summary>
        ''' Returns a new instance made by the copy constructor, so its settings are a deep copy and
        ''' changing its unit or format leaves this instance unchanged.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Direction
            If TypeOf Me Is PhysicalQuantityOfDoublePresentation_Direction = False Then Throw New Exception("wrong DeepCopy called")
            Dim retVal As New PhysicalQuantityOfDoublePresentation_Direction(Me)
            Return retVal
        End Function

        ''' <summary>
        ''' MyBase.DeepCopyInPlace copies the base-level state first, then the presentation settings
        ''' and the limits are copied. Because this member Shadows, a call through a base-type
        ''' reference runs only the base version and copies no settings or limits.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Direction)
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                ' The settings are copied into the target's existing settings object, after the
                ' base state and before the base-unit limits.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#End Region

#End Region

    End Class

End Namespace
