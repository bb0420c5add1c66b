' Wraps a length held in the base unit with presentation data: a name, an active display unit, a
' number format, and minimum, maximum and increment bounds. The bounds are also stored in the base
' unit and are converted on each read or write of the Presentation* properties by the shared
' converters, using whichever unit is active at that moment. The set of allowed display units is
' one dictionary shared by all instances and filled once in the shared constructor. The value
' itself cannot be written through PresentationValue. The arithmetic operators and DeepCopy return
' a new mutable PhysicalQuantityOfDoublePresentation_Length built from this object.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_Length_readonly
        Inherits PhysicalQuantityOfDouble_Length_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Length_readonly
#Region "Eigenschaften"
        ''' <summary>
        ''' Only keys of the shared PresentationUnits dictionary are accepted; any other unit throws
        ''' ArgumentException and leaves the active unit as it was. Switching units changes what
        ''' PresentationValue, the Presentation bounds and ToString report, while the stored
        ''' base-unit numbers stay the same.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) = True Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Hands out the instance's own settings object, not a copy, so changing ActiveUnit through
        ''' it skips the dictionary check in the PresentationUnit setter.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Reads through the default indexer with the active unit; the setter always throws
        ''' MemberAccessException, so the value cannot be changed through this property.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationValue
            Get
                Return Me(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                Throw New MemberAccessException()
            End Set
        End Property
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        ''' <summary>
        ''' The bound is kept in the base unit and converted with the unit active at the time of
        ''' each call. Example: with a derived unit whose conversion divides by 1000, a stored
        ''' minimum of 2500 reads as 2.5, and setting 3 stores 3000.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        ''' <summary>
        ''' Raw base-unit access with no conversion; the copy constructor reads these directly from
        ''' its source.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Formats the value in the active unit and appends that unit's symbol from the dictionary.
        ''' Example: 1234.5678 with the default format ######0.## and a unit whose symbol is m gives
        ''' "1234.57 m".
        ''' </summary>
        Public Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.ToString
            Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits(PresentationUnit).UnitSymbol}"
        End Function
        ''' <summary>
        ''' Runs once before first use of the type, so every instance shares the same unit
        ''' dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub
        ''' <summary>
        ''' Takes a DeepCopy of the source's settings instead of sharing its object, so a later unit
        ''' or format change on one object does not show on the other.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Length_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' The value and bounds are given in the base unit, and the base unit becomes the active
        ''' unit, so nothing is converted here. Defaults leave the range unbounded with a step of 1;
        ''' the format prints at most two decimals and at least one integer digit, e.g. 12.3456 as
        ''' 12.35 and 0.5 as 0.5.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Same as the constructor above, except that the value is taken from another length
        ''' quantity through the base constructor.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Length_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' The value and bounds are given in the settings' active unit. The value is converted with
        ''' the static overload because this object's settings do not exist yet when the base
        ''' constructor runs; the settings are copied before the bounds so that the instance
        ''' overload, which reads PresentationUnit, converts them with that same unit.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                _presentationSettings = DirectCast(presentationSettings.DeepCopy(), PresentationSettingsOfDouble)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub
        ''' <summary>
        ''' Uses the unit active right now, so the same input gives a different result after
        ''' PresentationUnit changes.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        ''' <summary>
        ''' A length unit that is a DerivedUnit converts from displayed to base; a length unit that
        ''' is not derived returns the number unchanged; a unit of any other quantity throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If du IsNot Nothing Then Return du.ConvertDisplayedToInternal(presentationValue)
                Return presentationValue
            End If
            Throw New InvalidCastException()
        End Function
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' Inverse of the converter above, with the same three cases.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If du IsNot Nothing Then Return du.ConvertInternalToDisplayed(baseValue)
                Return baseValue
            End If
            Throw New InvalidCastException()
        End Function
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property
        ''' <summary>
        ''' Only the number in the active unit with the caller's format; no unit symbol is added.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.ToString
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function
        ''' <summary>
        ''' The result is built from a, and b's base value is added to its _value; both hold base
        ''' units, so no conversion is needed, and a itself is not changed.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Length_readonly, b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDoublePresentation_Length
            Dim c As New PhysicalQuantityOfDoublePresentation_Length(a)
            c._value += b._value
            Return c
        End Operator
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Length_readonly, b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDoublePresentation_Length
            Dim c As New PhysicalQuantityOfDoublePresentation_Length(a)
            c._value -= b._value
            Return c
        End Operator
        ''' <summary>
        ''' Returns a new mutable instance built from this one, by the same construction the
        ''' operators use.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Length
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Length_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDoublePresentation_Length(Me)
            Return result
        End Function
        ''' <summary>
        ''' A null target is ignored. The value, the presentation settings, the minimum, maximum
        ''' and increment are copied.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Length)
            ' target._presentationSettings is passed in rather than reassigned, so the target
            ' keeps its own settings object.
            If target IsNot Nothing Then
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub
        ''' <summary>
        ''' DirectCast throws InvalidCastException for an object of another type; Nothing passes
        ''' through and is ignored by the typed overload.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim tmp As PhysicalQuantityOfDoublePresentation_Length = DirectCast(target, PhysicalQuantityOfDoublePresentation_Length)
            DeepCopyInPlace(tmp)
        End Sub
    End Class
End Namespace
