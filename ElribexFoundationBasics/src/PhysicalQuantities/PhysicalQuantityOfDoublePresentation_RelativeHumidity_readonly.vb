' Wraps a relative-humidity quantity for display. The base class holds the value in the base unit.
' Each instance has a PresentationSettingsOfDouble object for name, active unit and number format,
' plus three fields for minimum, maximum and increment, also in the base unit. The presentation
' properties convert between the base unit and the active unit through the two pairs of conversion
' functions. The stored numbers therefore stay the same when the unit changes, while what those
' properties return changes. The presentation value can be read but not written; the + and -
' operators and DeepCopy return the changeable
' PhysicalQuantityOfDoublePresentation_RelativeHumidity type.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly
        Inherits PhysicalQuantityOfDouble_RelativeHumidity_readonly
        Implements IDeepCloneAndDeepCopy

        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, so anyone holding the reference
                ' returned by PresentationSettings sees the same unit.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Units are checked against the type-wide dictionary filled by the shared
                ' constructor. Any unit not in it raises ArgumentException and leaves the active
                ' unit as it was.
                If PresentationUnits.ContainsKey(value) = True Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the instance's own settings object rather than a new one, so a unit or
                ' format changed through it affects every Presentation property and ToString.
                Return _presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        Public Property PresentationValue As Double
            Get
                ' The base class converts the stored base value into the active unit.
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writes are refused with MemberAccessException. A changeable value needs the
                ' PhysicalQuantityOfDoublePresentation_RelativeHumidity type, for example via
                ' DeepCopy.
                Throw New MemberAccessException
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
                ' Min, max and increment are stored in base units and converted through the active
                ' unit on every read and write. If PresentationUnit is changed before a setter is
                ' called, the number given is taken in the new unit.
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
        Public Property PresentationIncrement As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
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
            ' With the default format "######0.##", a presentation value of 45.678 gives "45.68"
            ' and 3 gives "3". A space and the symbol of the active unit from the dictionary
            ' follow.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        Shared Sub New()
            ' Runs once for the type before the first instance is used, so every instance reads
            ' the same unit dictionary.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly)
            MyBase.New(sourceObject)
            ' Stores the object returned by DeepCopy of the source's settings, not the source's
            ' settings reference. The source's limits and increment are taken as they are, already
            ' in base units.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        Public Sub New(name As String,
                       valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            ' New settings start with the base unit active and format "######0.##". With the
            ' optional arguments left out, the range is open from negative to positive infinity
            ' and the increment is 1, all in base units.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        Public Sub New(name As String,
                       valueInBaseUnit As IPhysicalQuantityOfDouble_RelativeHumidity_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        Public Sub New(presentationSettings As PresentationSettingsOfDouble,
                   valueInPresentationUnit As Double,
                   Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                   Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                   Optional incrementInPresentationUnit As Double = 1)
            ' The base constructor runs before the body, while _presentationSettings is still
            ' unset, so the shared converter is given the unit from the argument directly.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                ' The instance converters read PresentationUnit from _presentationSettings, so the
                ' assignment above must come first. The three arguments are taken in the active
                ' unit of the given settings and stored in base units.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        '*** Umrechnungen / Conversions ***
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim _pu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            ' The unit is looked up by its enum value and must belong to relative humidity,
            ' otherwise InvalidCastException is thrown. A DerivedUnit converts the number; any
            ' other unit of this quantity passes it through unchanged.
            Select Case _pu.PhysicalQuantitiesEnum
                Case PhysicalQuantities.RelativeHumidity
                    Dim _u As DerivedUnit = TryCast(_pu, DerivedUnit)
                    If _u IsNot Nothing Then
                        Return _u.ConvertDisplayedToInternal(presentationValue)
                    Else
                        ' lets just go with it. may still be called with invalid units at this point
                        Return presentationValue
                    End If
                Case Else
                    Throw New InvalidCastException
            End Select
        End Function
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim _pu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            ' Mirror of the function above for the opposite direction. With a unit of this
            ' quantity that is not a DerivedUnit, a base value of 50 comes back as 50.
            Select Case _pu.PhysicalQuantitiesEnum
                Case PhysicalQuantities.RelativeHumidity
                    Dim _u As DerivedUnit = TryCast(_pu, DerivedUnit)
                    If _u IsNot Nothing Then
                        Return _u.ConvertInternalToDisplayed(baseValue)
                    Else
                        ' lets just go with it. may still be called with invalid units at this point
                        Return baseValue
                    End If
                Case Else
                    Throw New InvalidCastException
            End Select
        End Function

        ' Kapselung
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(format As String) As String
            ' Unlike the parameterless ToString, this formats only the number in the active unit,
            ' with the caller's format and no unit symbol.
            Return MyBase.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ' Operatoren
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly, b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDoublePresentation_RelativeHumidity
            Dim _a As New PhysicalQuantityOfDoublePresentation_RelativeHumidity(a)
            ' Both internal values are in base units, so they add directly whatever unit each
            ' presents. With a at 40 and b at 15, the new object holds 55 and a keeps 40.
            _a._value += b._value
            Return _a
        End Operator
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly, b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDoublePresentation_RelativeHumidity
            Dim _a As New PhysicalQuantityOfDoublePresentation_RelativeHumidity(a)
            ' Same as +, but subtracts b's base-unit value from the new object built from a.
            _a._value -= b._value
            Return _a
        End Operator

        ' Methoden
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RelativeHumidity
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly Then Throw New Exception("wrong DeepCopy called")
            ' Returns a new changeable instance built from this one.
            Dim _a As New PhysicalQuantityOfDoublePresentation_RelativeHumidity(Me)
            Return _a
        End Function
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_RelativeHumidity)
            ' A Nothing target is ignored. The value, presentation settings, min, max and
            ' increment are copied.
            If target IsNot Nothing Then
                target._value = _value
                ' The settings are written into the target's existing settings object; the target
                ' is not given this instance's settings reference.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' A target of another type makes DirectCast throw InvalidCastException. A Nothing
            ' target casts to Nothing and is then ignored by DeepCopyInPlace.
            Dim _a As PhysicalQuantityOfDoublePresentation_RelativeHumidity = DirectCast(target, PhysicalQuantityOfDoublePresentation_RelativeHumidity)
            DeepCopyInPlace(_a)
        End Sub

    End Class

End Namespace
