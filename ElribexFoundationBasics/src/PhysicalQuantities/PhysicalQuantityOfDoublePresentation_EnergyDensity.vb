' Wraps a mutable energy-density quantity with presentation data: a settings object holding the
' active display unit, number format and name, plus lower and upper limits and a step size. The
' value and the three limits are stored in base units. The Presentation* properties convert on the
' way in and out through the active unit. They use the raw number when that unit is the base unit
' or DefaultAndBase, and otherwise go through the unit instance's displayed/internal conversions.
' The units accepted as active unit form one shared dictionary, filled once from the unit system
' by the shared constructor. Sums, differences and DeepCopy are all built by the constructor
' taking the read-only interface, which deep-copies the settings, so a copy does not share the
' settings object with its source.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
Partial Public Class PhysicalQuantityOfDoublePresentation_EnergyDensity

    Inherits PhysicalQuantityOfDouble_EnergyDensity

    ''' <summary>
    ''' Only keys of the shared PresentationUnits dictionary are accepted; any other unit throws
    ''' ArgumentException and leaves the active unit as it was. Changing the unit changes only how
    ''' numbers are shown, because the stored base-unit value, limits and step stay untouched.
    ''' </summary>
    Public Property PresentationUnit As Units.UnitsEnum
        Set(value As Units.UnitsEnum)
            If PresentationUnits.ContainsKey(value) Then
                _presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
        Get
            Return _presentationSettings.ActiveUnit
        End Get
    End Property

    ''' <summary>
    ''' Protected Friend access lets the read-only class's DeepCopyInPlace reach this field on a
    ''' target of this type.
    ''' </summary>
    Protected Friend _presentationSettings As PresentationSettingsOfDouble

    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    ''' <summary>
    ''' Filled once by the shared constructor and used by every instance; the instance property
    ''' below returns this same dictionary.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Goes through Value(PresentationUnit), so the number is in whatever unit is active at the
    ''' moment of the call. Switching the unit between a write and a read changes the number
    ''' returned but not the stored quantity.
    ''' </summary>
    Public Property PresentationValue As Double
        Set(value As Double)
            Me.Value(PresentationUnit) = value
        End Set
        Get
            Return Me.Value(PresentationUnit)
        End Get
    End Property

    ''' <summary>
    ''' The format is applied to PresentationValue by ToString(); the ToString(format) overload
    ''' ignores it.
    ''' </summary>
    Public Property PresentationFormat As String
        Set(value As String)
            Me._presentationSettings.ActiveFormat = value
        End Set
        Get
            Return Me._presentationSettings.ActiveFormat
        End Get
    End Property

    ''' <summary>
    ''' Converts the base-unit lower limit to the active unit. The base unit and DefaultAndBase skip
    ''' conversion. Any other unit must belong to energy density, otherwise InvalidCastException is
    ''' thrown, and it is then used as a DerivedUnit for the conversion. The setter runs the same
    ''' test in the other direction, so the number given is read as being in the active unit.
    ''' </summary>
    Public Property PresentationMinValue As Double
        Get
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    Return pqu.ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    _minValueInBaseUnit = pqu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same conversion scheme as PresentationMinValue, applied to the upper limit.
    ''' </summary>
    Public Property PresentationMaxValue As Double
        Get
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    Return pqu.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    _maxValueInBaseUnit = pqu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The step goes through the same displayed/internal conversion as an absolute value, not as
    ''' the difference of two converted values.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    Return pqu.ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            Dim pu As Units.PhysicalUnit
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                pu = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    _incrementInBaseUnit = pqu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Direct base-unit access to the limits and step, bypassing the active unit; setters store the
    ''' number exactly as passed.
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
    ''' Formats the value in the active unit and appends a space and that unit's symbol from the
    ''' shared dictionary. With the default format "######0.##", a presentation value of 1234.5678
    ''' prints as "1234.57" and 0.004 as "0".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    ''' <summary>
    ''' Runs once before the type is first used, so PresentationUnits is filled before any
    ''' PresentationUnit setter checks against it.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary
    End Sub

    'Generated Constructor
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly)
        ' The base part is built from the source first. The settings are then deep-copied so the
        ' new object can change unit or format without touching the source, while limits and step
        ' are taken over as base-unit numbers.
        MyBase.New(sourceObject)
        With sourceObject
            Me._presentationSettings = .PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = .MaxValueInBaseUnit
            Me._minValueInBaseUnit = .MinValueInBaseUnit
            Me._incrementInBaseUnit = .IncrementInBaseUnit
        End With
    End Sub

    'Generated Constructor
    Public Sub New(iname As String,
                   Optional invalue As Double = 0,
                   Optional minValue As Double = Double.NegativeInfinity,
                   Optional maxValue As Double = Double.PositiveInfinity,
                   Optional increment As Double = 1)
        ' Value, limits and step are all base-unit numbers here. The settings start with the base
        ' unit active, iname as name and "######0.##", which shows at least one integer digit and
        ' at most two decimals.
        MyBase.New(invalue)
        Me._presentationSettings = New PresentationSettingsOfDouble(Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantityOfDouble_EnergyDensity_readonly._baseunit.UnitsEnum, iname, "######0.##")
        Me._maxValueInBaseUnit = maxValue
        Me._minValueInBaseUnit = minValue
        Me._incrementInBaseUnit = increment
    End Sub

    Public Sub New(iname As String,
                   invalue As PhysicalQuantityOfDouble_EnergyDensity_readonly,
                   Optional minValue As Double = Double.NegativeInfinity,
                   Optional maxValue As Double = Double.PositiveInfinity,
                   Optional increment As Double = 1)
        ' Same defaults as the constructor above, but the starting value comes from an existing
        ' energy-density quantity handed to the base constructor.
        MyBase.New(invalue)
        Me._presentationSettings = New PresentationSettingsOfDouble(Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantityOfDouble_EnergyDensity_readonly._baseunit.UnitsEnum, iname, "######0.##")
        Me._maxValueInBaseUnit = maxValue
        Me._minValueInBaseUnit = minValue
        Me._incrementInBaseUnit = increment
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Unlike ToString(), this uses the caller's format on the value in the active unit and leaves
    ''' out the unit symbol.
    ''' </summary>
    Public Overloads Function ToString(format As String) As String
        Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' The result starts as a copy of a, keeping a's settings, limits and step, and only the
    ''' base-unit values are added. Both operands are held in base units, so their active units play
    ''' no part: adding a quantity shown in one unit to one shown in another needs no conversion.
    ''' </summary>
    Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_EnergyDensity, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDoublePresentation_EnergyDensity
        Dim result As New PhysicalQuantityOfDoublePresentation_EnergyDensity(a)
        result._value += b._value
        Return result
    End Operator

    ''' <summary>
    ''' Same as +, with b's base-unit value subtracted from the copy of a.
    ''' </summary>
    Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_EnergyDensity, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDoublePresentation_EnergyDensity
        Dim result As New PhysicalQuantityOfDoublePresentation_EnergyDensity(a)
        result._value -= b._value
        Return result
    End Operator

    ''' <summary>
    ''' Plain access to the stored base-unit number, with no unit conversion and no limit check.
    ''' </summary>
    Public Overloads Property Value As Double
        Get
            Return _value
        End Get
        Set(newValue As Double)
            _value = newValue
        End Set
    End Property

    ''' <summary>
    ''' Same unit test as the Presentation* properties, but a unit of another quantity throws
    ''' NotImplementedException here rather than InvalidCastException. Reading with the base unit
    ''' returns the stored number as is; reading with another energy-density unit returns
    ''' ConvertInternalToDisplayed of it.
    ''' </summary>
    Public Overloads Property Value(u As Units.UnitsEnum) As Double
        Get
            Dim pu As Units.PhysicalUnit
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                pu = Units.PhysicalUnit.GetInstance(u)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    Return pqu.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            Dim pu As Units.PhysicalUnit
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                _value = Value
            Else
                pu = Units.PhysicalUnit.GetInstance(u)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                    Dim pqu As Units.DerivedUnit
                    pqu = pu
                    _value = pqu.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built through the copy constructor, so the copy gets its own settings object.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_EnergyDensity
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_EnergyDensity Then
            Throw New Exception("wrong DeepCopy called")
        End If

        Dim result As PhysicalQuantityOfDoublePresentation_EnergyDensity

        result = New PhysicalQuantityOfDoublePresentation_EnergyDensity(Me)

        Return result
    End Function

    ''' <summary>
    ''' Fills an existing object instead of creating one, and a null target is ignored. The base
    ''' class copies its part first, then the settings are copied into the target's own settings
    ''' object rather than replacing it. Anyone already holding target.PresentationSettings
    ''' therefore sees the new unit, format and name.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_EnergyDensity)
        If target Is Nothing Then Exit Sub

        MyBase.DeepCopyInPlace(target)
        Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
        target._maxValueInBaseUnit = Me._maxValueInBaseUnit
        target._minValueInBaseUnit = Me._minValueInBaseUnit
        target._incrementInBaseUnit = Me._incrementInBaseUnit

    End Sub


End Class
End Namespace
