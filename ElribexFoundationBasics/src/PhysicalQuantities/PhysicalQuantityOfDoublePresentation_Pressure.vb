' Holds a pressure whose value is kept in the base unit and can be read or written in any pressure
' unit, together with presentation data: a name, an active display unit and a number format in a
' PresentationSettingsOfDouble, plus minimum, maximum and step values. All stored numbers stay in
' the base unit. The indexed Value property and the Presentation* properties convert on each
' access, using either the unit asked for or the active unit. PresentationValue is the value seen
' through the active unit, and ToString, the operators and the deep-copy methods all work from the
' stored base-unit numbers.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

Namespace PhysicalQuantities
    Public Class PhysicalQuantityOfDoublePresentation_Pressure
        Inherits PhysicalQuantityOfDouble_Pressure

#Region "Formatierung + Units"
        ''' <summary>
        ''' Any unit missing from the shared dictionary is rejected with ArgumentException and the
        ''' previous unit is kept. The stored numbers are untouched; only their later conversion
        ''' changes.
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
        ''' Returns the live settings object, not a copy, so changes made through it change this
        ''' quantity.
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
        ''' Reads and writes through the indexed Value property with the active unit, so a number
        ''' set here is converted into the base unit before it is stored.
        ''' </summary>
        Public Overloads Property PresentationValue As Double
            Get
                Return Value(PresentationUnit)
            End Get
            Set(newValue As Double)
                Value(PresentationUnit) = newValue
            End Set
        End Property

        ''' <summary>
        ''' Built once from the unit system and shared across all instances.
        ''' </summary>
        Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) =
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
        ''' The base unit and DefaultAndBase skip conversion. Any other unit must measure pressure,
        ''' or InvalidCastException is thrown, and its DerivedUnit conversion is applied to the
        ''' base-unit limit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            Return uConcrete.ConvertInternalToDisplayed(_minValueInBaseUnit)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Get
            Set(value As Double)
                ' Writing follows the same cases as reading, converting the given number from the
                ' active unit into the base unit before it is stored.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            _minValueInBaseUnit = uConcrete.ConvertDisplayedToInternal(value)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Set
        End Property
        ''' <summary>
        ''' Follows the same conversion rules as PresentationMinValue, applied to the upper limit.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            Return uConcrete.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            _maxValueInBaseUnit = uConcrete.ConvertDisplayedToInternal(value)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Set
        End Property

        ''' <summary>
        ''' The step is converted like the limits: it is read and written in the active unit but
        ''' stored in the base unit.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            Return uConcrete.ConvertInternalToDisplayed(_incrementInBaseUnit)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    Select Case u.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = u
                            _incrementInBaseUnit = uConcrete.ConvertDisplayedToInternal(value)
                        Case Else
                            Throw New InvalidCastException
                    End Select

                End If
            End Set
        End Property

        ''' <summary>
        ''' Direct base-unit access to the limit, without any conversion.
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
        ''' Shows the value in the active unit with the active format, then a space and the unit
        ''' symbol. With the default "######0.##", a value of 0.5 prints as "0.5" before the symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructor"
        ''' <summary>
        ''' The value comes through the base constructor. The settings are deep-copied, so the two
        ''' objects can change unit or format independently, and the limits and step are copied as
        ''' base-unit numbers.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Pressure_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value, limits and step are all taken in the base unit, which also becomes the active
        ''' unit, with the format "######0.##". Without the optional arguments, the value is 0.0,
        ''' the range is unbounded and the step is 1.0.
        ''' </summary>
        Public Sub New(
            iname As String,
            Optional invalue As Double = 0.0,
            Optional minValue As Double = Double.NegativeInfinity,
            Optional maxValue As Double = Double.PositiveInfinity,
            Optional increment As Double = 1.0)

            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the previous constructor, except that the value is taken from another pressure
        ''' quantity through the base constructor; the presentation data is created new.
        ''' </summary>
        Public Sub New(
            iname As String,
            invalue As PhysicalQuantityOfDouble_Pressure_readonly,
            Optional minValue As Double = Double.NegativeInfinity,
            Optional maxValue As Double = Double.PositiveInfinity,
            Optional increment As Double = 1.0)

            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region

#Region "Name, ValueFormat"
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit; no unit symbol is appended.
        ''' </summary>
        Public Overloads Function [ToString](format As String) As String
            Return (Value(_presentationSettings.ActiveUnit)).ToString(format)
        End Function

#End Region

#Region "Operatorüberladungen"

        ''' <summary>
        ''' Returns a new object copied from a, with b's base-unit value added, so b's display unit
        ''' plays no part. For example, a at 200 and b at 50 in the base unit give 250 with a's
        ''' presentation data, and neither operand changes.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Pressure, b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDoublePresentation_Pressure

            Dim result As New PhysicalQuantityOfDoublePresentation_Pressure(a)
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Works like addition: a at 200 minus b at 50 yields 150 in the base unit.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Pressure, b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDoublePresentation_Pressure

            Dim result As New PhysicalQuantityOfDoublePresentation_Pressure(a)
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "Verwaltung von Value und verschiedenen Units"

        ''' <summary>
        ''' Raw access to the stored number, in the base unit.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Reading in the base unit or DefaultAndBase returns the stored number. Any other unit
        ''' must measure pressure, and its DerivedUnit converts from the base unit; a unit of
        ''' another quantity throws NotImplementedException.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                Dim adaption As Double
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Select Case unit.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = unit
                            adaption = uConcrete.ConvertInternalToDisplayed(_value)
                        Case Else
                            Throw New NotImplementedException
                    End Select
                    Return adaption
                End If
            End Get

            Set(ByVal Value As Double)
                ' Writing mirrors reading: the number is stored as given for the base unit and is
                ' otherwise converted into the base unit first.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Select Case unit.PhysicalQuantitiesEnum
                        Case PhysicalQuantities.Pressure
                            Dim uConcrete As DerivedUnit = unit
                            _value = uConcrete.ConvertDisplayedToInternal(Value)
                        Case Else
                            Throw New NotImplementedException
                    End Select
                End If
            End Set
        End Property

#End Region
#Region "IDeepCloneAndDeepCopy"
        ''' <summary>
        ''' Creates an independent object through the copy constructor, so changing the result
        ''' leaves this instance as it is.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Pressure

            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Pressure Then _
                Throw New Exception("wrong DeepCopy called")

            Dim result As New PhysicalQuantityOfDoublePresentation_Pressure(Me)
            Return result
        End Function

        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Pressure)
            ' A Nothing target returns at once, with nothing copied.
            If target Is Nothing Then Exit Sub
            ' The base class copies its own state first, and then the settings are copied. The
            ' limits and step are copied as well.
            MyBase.DeepCopyInPlace(target)
            ' The settings are copied into the target's existing settings object rather than
            ' replacing its reference.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            ' The limits and step are copied as base-unit numbers, so no unit conversion takes
            ' place.
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End Sub
#End Region

    End Class
End Namespace
