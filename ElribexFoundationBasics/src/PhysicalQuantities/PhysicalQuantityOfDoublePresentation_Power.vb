' Models a power quantity that carries display data alongside its base-unit value: a settings
' object with name, active display unit and format, plus a minimum, maximum and increment stored
' in the base unit. The quantity's value can be read and written in any power unit through the
' indexed Value property, and PresentationValue routes through it using the active unit. The
' presentation limits repeat the same branching inline: the base unit and DefaultAndBase bypass
' conversion, while any other power unit is converted as a DerivedUnit. Copies made by the
' operators, DeepCopy and DeepCopyInPlace all carry the settings over as separate objects.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


''' <summary>
''' Combines the writable power contract, the read-only presentation contract and deep copying that
''' targets PhysicalQuantityOfDoublePresentation_Power.
''' </summary>
Public Interface IPhysicalQuantityOfDoublePresentation_Power
    Inherits IPhysicalQuantityOfDouble_Power
    Inherits IPhysicalQuantityOfDoublePresentation_Power_readonly
    Inherits IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Power_readonly, PhysicalQuantityOfDoublePresentation_Power)

End Interface

''' <summary>
''' Unlike its read-only percent counterpart, this class lets the presentation value be set,
''' converting it to the base unit before storing it.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_Power
    Inherits PhysicalQuantityOfDouble_Power
    Implements IPhysicalQuantityOfDoublePresentation_Power_readonly

    ''' <summary>
    ''' Rejects any unit that is not a key of the shared PresentationUnits dictionary with
    ''' ArgumentException and keeps the current unit.
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationUnit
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
    ''' Returns the live settings object, so changes made through it affect this quantity directly.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationSettings
        Get
            Return _presentationSettings
        End Get
    End Property
    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationUnits
        Get
            Return _presentationUnits
        End Get
    End Property
    ''' <summary>
    ''' Delegates to Value(PresentationUnit). With the base unit active, setting 5 stores 5 as it
    ''' is; with another power unit, the number is converted before it is stored.
    ''' </summary>
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationValue
        Get
            Return Value(PresentationUnit)
        End Get
        Set(value As Double)
            Me.Value(PresentationUnit) = value
        End Set
    End Property

    ''' <summary>
    ''' Name-based constructors start with "######0.##", so 3.14159 displays as "3.14".
    ''' </summary>
    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationFormat
        Get
            Return _presentationSettings.ActiveFormat
        End Get
        Set(value As String)
            _presentationSettings.ActiveFormat = value
        End Set
    End Property


    ''' <summary>
    ''' For the base unit or DefaultAndBase, the stored number is returned unchanged. Any other unit
    ''' must belong to Power and is cast to DerivedUnit for conversion; a unit of another quantity
    ''' raises InvalidCastException.
    ''' </summary>
    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationMinValue
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    Return DirectCast(u, DerivedUnit).ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            ' The setter converts with the unit active at the time of the set and stores the base
            ' number, so switching units later does not change the limit itself.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    _minValueInBaseUnit = DirectCast(u, DerivedUnit).ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' Same branching as PresentationMinValue, applied to the stored maximum.
    ''' </summary>
    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationMaxValue
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    Return DirectCast(u, DerivedUnit).ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    _maxValueInBaseUnit = DirectCast(u, DerivedUnit).ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' The increment is converted like an ordinary value, not like a difference; with the base unit
    ''' active, setting 0.5 stores 0.5.
    ''' </summary>
    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.PresentationIncrement
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    Return DirectCast(u, DerivedUnit).ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If

        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    _incrementInBaseUnit = DirectCast(u, DerivedUnit).ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If

        End Set
    End Property


    ''' <summary>
    ''' These base-unit properties read and write the stored numbers without any conversion.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.MinValueInBaseUnit
        Get
            Return _minValueInBaseUnit
        End Get
        Set(value As Double)
            _minValueInBaseUnit = value
        End Set
    End Property


    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.MaxValueInBaseUnit
        Get
            Return _maxValueInBaseUnit
        End Get
        Set(value As Double)
            _maxValueInBaseUnit = value
        End Set
    End Property

    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.IncrementInBaseUnit
        Get
            Return _incrementInBaseUnit
        End Get
        Set(value As Double)
            _incrementInBaseUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Produces the formatted presentation value, one space and the symbol of the active unit from
    ''' PresentationUnits.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol

    End Function
    ''' <summary>
    ''' Runs once per type and fills the unit dictionary shared by all instances.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary
    End Sub

    ''' <summary>
    ''' The settings are deep-copied so the new object has its own; the limits are copied as
    ''' base-unit numbers.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Power_readonly)
        MyBase.New(sourceObject)

        _presentationSettings = sourceObject.PresentationSettings.DeepCopy
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub
    ''' <summary>
    ''' The value and limits are in the base unit, and the value defaults to 0. The settings start
    ''' on the base unit with the given name and default format, and the range is unbounded unless
    ''' limits are passed.
    ''' </summary>
    Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0#, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment

    End Sub
    ''' <summary>
    ''' Same as the previous constructor, but the starting value comes from another power quantity
    ''' through the base constructor.
    ''' </summary>
    Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_Power_readonly,
                   Optional ByVal minValue As Double = Double.NegativeInfinity,
                   Optional ByVal maxValue As Double = Double.PositiveInfinity,
                   Optional ByVal increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.Name
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Formats the value in the active unit without appending a unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.ToString
        Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' The result copies a with its name, settings and limits, then adds b's base-unit value; b's
    ''' presentation data plays no part.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Power, ByVal b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDoublePresentation_Power
        Dim result As New PhysicalQuantityOfDoublePresentation_Power(a)
        result._value += b._value
        Return result

    End Operator

    ''' <summary>
    ''' Same as the + operator, subtracting b's base-unit value instead.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Power, ByVal b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDoublePresentation_Power
        Dim result As New PhysicalQuantityOfDoublePresentation_Power(a)
        result._value -= b._value
        Return result

    End Operator

#Region "Base.readonly Interface"
    ''' <summary>
    ''' This unit-less overload reads and writes the base-unit number with no conversion.
    ''' </summary>
    Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDouble_Power_readonly.Value
        Get

            Return _value
        End Get
        Set(value As Double)

            _value = value
        End Set
    End Property

    ''' <summary>
    ''' The base unit or DefaultAndBase passes the number through unchanged, and other power units
    ''' convert through DerivedUnit. Any other quantity raises NotImplementedException here, while
    ''' the presentation limits raise InvalidCastException for the same case.
    ''' </summary>
    Public Overloads Property Value(ByVal u As UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_Power_readonly.Value
        Get
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    Return DirectCast(unit, DerivedUnit).ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(value As Double)
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                _value = value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then
                    _value = DirectCast(unit, DerivedUnit).ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Builds the copy through the copy constructor, so settings are deep-copied and the limits
    ''' carried over.
    ''' </summary>
    Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Power Implements IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Power_readonly, PhysicalQuantityOfDoublePresentation_Power).DeepCopy
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Power Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_Power(Me)
    End Function


    ''' <summary>
    ''' A Nothing target is ignored. The base class copies its own state first, then the settings
    ''' are copied into the target's existing settings object, and the limits are written straight
    ''' to the fields.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Power)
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
