' Models a percent quantity that carries display data alongside its base-unit value: a settings
' object holding the name, the active display unit and the format, plus a minimum, maximum and
' increment stored in the base unit. Every member expressed in the presentation unit goes through
' one pair of conversion helpers, which look up the active unit and convert between displayed and
' internal numbers. Stored numbers always stay in the base unit, so switching the active unit only
' changes what later reads return. The arithmetic operators and DeepCopy hand back new
' PhysicalQuantityOfDoublePresentation_Percent instances built from this one through its copy
' constructor.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


''' <summary>
''' Combines the percent quantity contract, the read-only presentation contract and deep copying
''' that targets PhysicalQuantityOfDoublePresentation_Percent.
''' </summary>
Public Interface IPhysicalQuantityOfDoublePresentation_Percent
    Inherits IPhysicalQuantityOfDouble_Percent
    Inherits IPhysicalQuantityOfDoublePresentation_Percent_readonly
    Inherits IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Percent_readonly, PhysicalQuantityOfDoublePresentation_Percent)
End Interface

Public Class PhysicalQuantityOfDoublePresentation_Percent_readonly
    Inherits PhysicalQuantityOfDouble_Percent_readonly
    Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly

    ''' <summary>
    ''' Only units that are keys of the shared PresentationUnits dictionary are accepted; any other
    ''' raises ArgumentException and leaves the active unit as it was.
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationUnit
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
    ''' Hands out the instance's own settings object, not a copy, so changing its unit, format or
    ''' name through this reference changes this quantity.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationSettings
        Get
            Return _presentationSettings
        End Get
    End Property
    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationUnits
        Get
            Return _presentationUnits
        End Get
    End Property
    ''' <summary>
    ''' The getter reads the value expressed in the active unit through the default indexed
    ''' property; the setter throws MemberAccessException on every call.
    ''' </summary>
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationValue
        Get
            Return Me(PresentationUnit)
        End Get
        Set(value As Double)
            Throw New MemberAccessException
        End Set
    End Property

    ''' <summary>
    ''' The name-based constructors start with "######0.##", which prints 3.14159 as "3.14", 0.5 as
    ''' "0.5" and 0 as "0".
    ''' </summary>
    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationFormat
        Get
            Return _presentationSettings.ActiveFormat
        End Get
        Set(value As String)
            _presentationSettings.ActiveFormat = value
        End Set
    End Property


    ''' <summary>
    ''' The conversion uses whatever unit is active at the time of the call, and the setter stores
    ''' the converted base number, so a later unit switch re-expresses the limit without moving it.
    ''' </summary>
    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationMinValue
        Get
            Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
        End Get
        Set(value As Double)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property


    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationMaxValue
        Get
            Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
        End Get
        Set(value As Double)
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property


    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationIncrement
        Get
            Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
        End Get
        Set(value As Double)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property


    ''' <summary>
    ''' These three base-unit properties read and write the stored numbers without conversion;
    ''' DeepCopyInPlace writes the target's limits through them.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.MinValueInBaseUnit
        Get
            Return _minValueInBaseUnit
        End Get
        Set(value As Double)
            _minValueInBaseUnit = value
        End Set
    End Property


    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.MaxValueInBaseUnit
        Get
            Return _maxValueInBaseUnit
        End Get
        Set(value As Double)
            _maxValueInBaseUnit = value
        End Set
    End Property

    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.IncrementInBaseUnit
        Get
            Return _incrementInBaseUnit
        End Get
        Set(value As Double)
            _incrementInBaseUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Produces the formatted presentation value, one space, then the active unit's symbol looked
    ''' up in PresentationUnits; with the default format 3.14159 becomes "3.14" followed by the
    ''' symbol.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol

    End Function
    ''' <summary>
    ''' Runs once per type before first use and fills the dictionary that every instance returns
    ''' from PresentationUnits.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary
    End Sub

    ''' <summary>
    ''' The settings are deep-copied, so the copy and the source never share unit, format or name.
    ''' The limits are copied as base-unit numbers, so no conversion takes place.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Percent_readonly)
        MyBase.New(sourceObject)

        _presentationSettings = sourceObject.PresentationSettings.DeepCopy
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub


    ''' <summary>
    ''' The value and limits are given in the base unit. The settings start on the base unit with
    ''' the given name and the default format, and the infinite defaults leave the range open.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double,
                   Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInBaseUnit As Double = 1#)

        MyBase.New(valueInBaseUnit)

        _presentationSettings =
        New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit

    End Sub
    ''' <summary>
    ''' Same as the previous constructor, except that the starting value is taken from another
    ''' percent quantity by the base constructor.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Percent_readonly,
                   Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInBaseUnit As Double = 1#)

        MyBase.New(valueInBaseUnit)

        _presentationSettings =
         New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit

    End Sub
    ''' <summary>
    ''' All numbers are in the active unit of presentationSettings. The value is converted by the
    ''' shared helper because this instance has no settings yet while the base constructor runs.
    ''' </summary>
    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                                                   ByVal valueInPresentationUnit As Double,
                                                   Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                                                   Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                                                   Optional ByVal incrementInPresentationUnit As Double = 1#)
        MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
        If presentationSettings IsNot Nothing Then
            ' The settings must be assigned before the three conversions below, because the
            ' instance helper reads PresentationUnit from them.
            _presentationSettings = presentationSettings.DeepCopy
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End If
    End Sub
    ''' <summary>
    ''' Converts with the unit that is active now, so a displayed 1 turns into whatever the current
    ''' unit's conversion yields for 1.
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function
    ''' <summary>
    ''' A derived percent unit converts displayed to internal. A percent unit that is not a
    ''' DerivedUnit returns the number unchanged. A unit of any other quantity raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
        Dim pU As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
        If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
            Dim dPU As DerivedUnit = TryCast(pU, DerivedUnit)
            If Not dPU Is Nothing Then
                Return dPU.ConvertDisplayedToInternal(presentationValue)
            Else
                Return presentationValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function
    ''' <summary>
    ''' The inverse of the instance helper above, again using the unit active at call time.
    ''' </summary>
    Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function
    ''' <summary>
    ''' Mirrors the displayed-to-internal helper with the same three cases: derived percent unit
    ''' converts, plain percent unit passes through, other quantities throw.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
        Dim pU As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
        If pU.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
            Dim dPU As DerivedUnit = TryCast(pU, DerivedUnit)
            If Not dPU Is Nothing Then
                Return dPU.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function
    ''' <summary>
    ''' The name lives in the settings object, so renaming it through PresentationSettings changes
    ''' this property too.
    ''' </summary>
    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.Name
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Unlike ToString(), no unit symbol is appended; format "0.00" turns 3.14159 into "3.14".
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.ToString
        Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' The result copies a completely, including name, settings and limits, then adds b's base-unit
    ''' value. None of b's presentation data is used, and no clamping happens here.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Percent_readonly, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) As PhysicalQuantityOfDoublePresentation_Percent
        Dim result As New PhysicalQuantityOfDoublePresentation_Percent(a)
        result._value += b._value
        Return result

    End Operator

    ''' <summary>
    ''' Works like the + operator but subtracts b's base-unit value from the copy of a.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Percent_readonly, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) As PhysicalQuantityOfDoublePresentation_Percent
        Dim result As New PhysicalQuantityOfDoublePresentation_Percent(a)
        result._value -= b._value
        Return result

    End Operator
    ''' <summary>
    ''' Builds the copy through the copy constructor, so the returned object gets its own
    ''' deep-copied settings.
    ''' </summary>
    Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Percent Implements IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Percent_readonly, PhysicalQuantityOfDoublePresentation_Percent).DeepCopy
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Percent_readonly Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_Percent(Me)
    End Function
    ''' <summary>
    ''' A Nothing target is ignored. The settings are copied into the target's existing settings
    ''' object rather than replaced, so references the target already handed out stay attached.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Percent) Implements IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Percent_readonly, PhysicalQuantityOfDoublePresentation_Percent).DeepCopyInPlace
        If target IsNot Nothing Then
            target._value = _value
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target.MaxValueInBaseUnit = _maxValueInBaseUnit
            target.MinValueInBaseUnit = _minValueInBaseUnit
            target.IncrementInBaseUnit = _incrementInBaseUnit
        End If
    End Sub
    ''' <summary>
    ''' The untyped interface entry point. DirectCast throws InvalidCastException for other types,
    ''' and Nothing passes through and is then ignored by the typed overload.
    ''' </summary>
    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim tmp = DirectCast(target, PhysicalQuantityOfDoublePresentation_Percent)
        DeepCopyInPlace(tmp)
    End Sub
End Class
End Namespace
