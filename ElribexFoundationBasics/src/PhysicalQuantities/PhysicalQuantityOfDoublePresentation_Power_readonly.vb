' Wraps a read-only power quantity, whose value is held in the base unit, with presentation data:
' a name, an active display unit and a number format kept in a PresentationSettingsOfDouble, plus
' minimum, maximum and step values. Every stored number stays in the base unit, and the
' Presentation* properties convert on each read or write through the paired Convert helpers, using
' whichever unit is active at that moment. Arithmetic operators and DeepCopy produce the mutable
' PhysicalQuantityOfDoublePresentation_Power, while DeepCopyInPlace writes this object's state
' into an existing mutable instance.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDoublePresentation_Power_readonly
        Inherits PhysicalQuantityOfDouble_Power_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Formatierung + Units"
        ''' <summary>
        ''' Only units found in the shared unit dictionary can become active. Any other value throws
        ''' ArgumentException and leaves the previous unit in place. Changing the unit affects every
        ''' later Presentation* read, because the stored base values are converted again each time.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live settings object rather than a copy, so a caller who changes it also
        ''' changes this quantity's unit, format or name.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads the value converted into the active unit through the default indexer. Writing
        ''' always throws MemberAccessException, which keeps the value fixed on this read-only type.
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
        ''' Built once from the unit system and shared by all instances, so every object offers the
        ''' same set of selectable units.
        ''' </summary>
        Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) =
            _unitsystem.GetDictionary

        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Stored in the base unit. Reading converts it to the active unit and writing converts the
        ''' given number back, so a limit keeps its physical meaning when the unit changes; the
        ''' maximum and the step follow the same pattern.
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

        ''' <summary>
        ''' Formats the value in the active unit and appends a space and the unit symbol. With the
        ''' default format "######0.##", a value of 1234.5678 becomes "1234.57" followed by the
        ''' symbol, in a culture whose decimal separator is a period.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Takes the value through the base constructor and deep-copies the source's settings, so a
        ''' later change of unit or format on either object does not reach the other. The limits and
        ''' step are copied as base-unit numbers.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Power_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Takes the value, limits and step in the base unit. The active unit starts as the base
        ''' unit with the format "######0.##"; the defaults leave the range unbounded and set the
        ''' step to 1.0.
        ''' </summary>
        Public Sub New(
            name As String,
            valueInBaseUnit As Double,
            Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
            Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
            Optional incrementInBaseUnit As Double = 1.0)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(
            name As String,
            valueInBaseUnit As IPhysicalQuantityOfDouble_Power_readonly,
            Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
            Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
            Optional incrementInBaseUnit As Double = 1.0)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(
            presentationSettings As PresentationSettingsOfDouble,
            valueInPresentationUnit As Double,
            Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
            Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
            Optional incrementInPresentationUnit As Double = 1.0)

            ' The base constructor has to run first, before any settings exist on this object, so
            ' the shared overload is called with the unit taken directly from the argument.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings Is Nothing Then Exit Sub
            _presentationSettings = presentationSettings.DeepCopy()
            ' From here the instance overload applies, and it reads the active unit from the
            ' settings just copied. That is why the settings must be assigned before the limits
            ' and step are converted.
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)

        End Sub

        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        ''' <summary>
        ''' Accepts only units whose quantity is power; any other unit throws InvalidCastException.
        ''' A DerivedUnit converts the displayed number into the base unit, and any other power unit
        ''' returns the number unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            Dim u As PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            Select Case u.PhysicalQuantitiesEnum
                Case PhysicalQuantities.Power
                    Dim uConcrete As DerivedUnit = TryCast(u, DerivedUnit)
                    If Not uConcrete Is Nothing Then
                        Return uConcrete.ConvertDisplayedToInternal(presentationValue)
                    Else
                        Return presentationValue
                    End If
                Case Else
                    Throw New InvalidCastException
            End Select
        End Function

        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' Inverse of the conversion above, with the same cases: a non-power unit throws, and a
        ''' non-derived power unit passes the number through.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            Dim u As PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            Select Case u.PhysicalQuantitiesEnum
                Case PhysicalQuantities.Power
                    Dim uConcrete As DerivedUnit = TryCast(u, DerivedUnit)
                    If Not uConcrete Is Nothing Then
                        Return uConcrete.ConvertInternalToDisplayed(baseValue)
                    Else
                        Return baseValue
                    End If
                Case Else
                    Throw New InvalidCastException
            End Select

        End Function
#End Region

#Region "Name, ValueFormat"
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the given format string; unlike
        ''' ToString(), it appends no unit symbol.
        ''' </summary>
        Public Overloads Function [ToString](format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Operatorüberladungen"

        ''' <summary>
        ''' Starts the result from a and adds b's base-unit value, so b's display unit plays no
        ''' part. For example, a at 100 and b at 50 in the base unit give 150, and a and b
        ''' themselves are not changed.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Power_readonly, b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDoublePresentation_Power

            Dim result As New PhysicalQuantityOfDoublePresentation_Power(a)
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Works like addition: a at 100 minus b at 50 gives 50 in the base unit.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Power_readonly, b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDoublePresentation_Power

            Dim result As New PhysicalQuantityOfDoublePresentation_Power(a)
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "IDeepCloneAndDeepCopy"
        ''' <summary>
        ''' Returns a new mutable object created from this one, so the copy can be changed without
        ''' touching this instance.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Power

            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Power_readonly Then _
                Throw New Exception("wrong DeepCopy called")

            Dim result As New PhysicalQuantityOfDoublePresentation_Power(Me)
            Return result
        End Function

        ''' <summary>
        ''' Copies the value, the presentation settings, the limits and the step. A target of
        ''' Nothing does nothing.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Power)
            If target Is Nothing Then Exit Sub
            target._value = _value
            ' The settings are written into the target's existing settings object instead of
            ' replacing its reference.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Entry point for the untyped interface call. CType throws InvalidCastException when the
        ''' target is not a PhysicalQuantityOfDoublePresentation_Power. A Nothing target passes
        ''' through and is then ignored by the typed overload.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Power = CType(target, PhysicalQuantityOfDoublePresentation_Power)
            DeepCopyInPlace(typedTarget)
        End Sub
#End Region


    End Class

End Namespace
