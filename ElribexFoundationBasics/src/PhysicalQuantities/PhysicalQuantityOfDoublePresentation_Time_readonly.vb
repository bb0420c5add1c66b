' Holds a time quantity together with the same presentation state as the mutable presentation
' type: settings with active unit, format and name, plus bounds and step stored in base units.
' Unlike that type, PresentationValue cannot be set. All unit conversion goes through two pairs of
' private helpers that map between base units and a given unit, and they pass the value through
' unchanged when the unit is not a DerivedUnit. The operators and DeepCopy produce instances of
' the mutable PhysicalQuantityOfDoublePresentation_Time, built from this object through that
' type's interface constructor, and DeepCopyInPlace writes into such a mutable target.
#Region "Imports"

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities
#End Region

Namespace PhysicalQuantities
    Public Class PhysicalQuantityOfDoublePresentation_Time_readonly

        Inherits PhysicalQuantityOfDouble_Time_readonly

        Implements IPhysicalQuantityOfDoublePresentation_Time_readonly, IDeepCloneAndDeepCopy

#Region "Fields"

        ''' <summary>
        ''' Äußere Einstellung mit den Eigenschaften für die Präsentation Liste der Einheiten, die zu Präsentation angeboten
        ''' werden Standardausgabeformat
        ''' </summary>
        Protected _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' Filled once by the shared constructor and shared by every instance. It is both the set
        ''' of units PresentationUnit accepts and the source of the symbol in ToString.
        ''' </summary>
        Protected Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)

        ''' <summary>
        ''' Stored in base units. PresentationMinValue, PresentationMaxValue and
        ''' PresentationIncrement convert on each access, so changing the active unit changes what
        ''' they report but leaves these fields alone.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Protected _incrementInBaseUnit As Double

#End Region

#Region "Properties"

#Region "Presentation"

        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As Units.UnitsEnum)

                ' Units outside the shared dictionary raise ArgumentException. On this type the
                ' unit and format can still be changed even though the value cannot.
                If PresentationUnits.ContainsKey(value) Then _presentationSettings.ActiveUnit = value Else _
                    Throw New ArgumentException("Ungültige Einheit.")
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble _
            Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As _
            ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double
            Get
                Return Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' The value is read-only through this property: the getter converts it to the
                ' active unit, and the setter always throws MemberAccessException.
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

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "Lowerbound"

        Public Property PresentationMinValue As Double
            Get
                ' Conversion uses the unit active at the time of the call. A bound written in one
                ' unit and read after switching units comes back expressed in the new unit.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

#End Region

#Region "Upperbound"

        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

#End Region

#Region "Increment"

        Public Property PresentationIncrement As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set

        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#End Region

#Region "Methods"

        Public Overrides Function ToString() As String
            ' Formats the value in the active unit with the active format, then appends a space
            ' and the unit symbol from the shared dictionary.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Construction and Initialization"

        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Time_readonly)
            ' Copies the value through the base constructor and the bounds and step raw in base
            ' units. The settings come from the source's DeepCopy.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Time_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        Sub New(ByVal name As String, ByVal valueInBaseUnit As Double,
                Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)

            ' Every argument here is in base units. The settings start with the base unit active
            ' and the format "######0.##".
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Time_readonly,
                Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                ByVal valueInPresentationUnit As Double,
                Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                Optional ByVal incrementInPresentationUnit As Double = 1)
            ' The value is converted with the supplied settings' unit before any field of this
            ' object is set, which is why the shared helper that takes an explicit unit is used
            ' here. The settings must be assigned before the bounds, because the instance helpers
            ' read the active unit from _presentationSettings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        Private Function ConvertPresentationValueToBaseValue(ByVal valueToConvert As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, valueToConvert)
        End Function

        Private Shared Function ConvertPresentationValueToBaseValue(
            ByVal unit As Units.UnitsEnum,
            ByVal valueToConvert As Double) _
            As Double
            ' Rejects non-time units with InvalidCastException. A time unit that is not a
            ' DerivedUnit is handled like the base unit: the value comes back as is, so converting
            ' in either direction with such a unit leaves the number unchanged.
            Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)
            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                Dim pud As Units.DerivedUnit = TryCast(pu, Units.DerivedUnit)
                If Not pud Is Nothing Then

                    Return pud.ConvertDisplayedToInternal(valueToConvert)
                Else
                    Return valueToConvert
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Inverse of ConvertPresentationValueToBaseValue with the same rules: non-time units
        ''' throw, and time units that are not derived pass the value through.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(
            ByVal unit As Units.UnitsEnum,
            ByVal baseValue As Double) _
            As Double
            Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)
            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                Dim pud As Units.DerivedUnit = TryCast(pu, Units.DerivedUnit)
                If Not pud Is Nothing Then

                    Return pud.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Public Overloads Function ToString(ByVal format As String) As String _
            Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.ToString
            ' Returns only the number, in the active unit and the caller's format, without a unit
            ' symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#End Region

#Region "Operators"

        Public Shared Operator +(
            ByVal a As PhysicalQuantityOfDoublePresentation_Time_readonly,
            ByVal b As PhysicalQuantityOfDouble_Time_readonly) _
            As PhysicalQuantityOfDoublePresentation_Time

            ' The result is the mutable type, copied from a with its name, settings, bounds and
            ' step. Example: a at 90 and b at 30 in base units give a new object at 120, and a is
            ' left unchanged.
            Dim back As New PhysicalQuantityOfDoublePresentation_Time(a)
            back._value += b._value
            Return back
        End Operator

        Public Shared Operator -(
            ByVal a As PhysicalQuantityOfDoublePresentation_Time_readonly,
            ByVal b As PhysicalQuantityOfDouble_Time_readonly) _
            As PhysicalQuantityOfDoublePresentation_Time

            ' Like +, but subtracts: a at 90 and b at 30 give a mutable copy of a at 60.
            Dim back As New PhysicalQuantityOfDoublePresentation_Time(a)
            back._value -= b._value
            Return back
        End Operator

#Region "IDeepCopy"

        ''' <summary>
        ''' Returns a mutable PhysicalQuantityOfDoublePresentation_Time rather than an instance of
        ''' this class, built through that type's interface constructor.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Time
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Time_readonly Then Throw New Exception _
                ("wrong DeepCopy called")

            Dim back As New PhysicalQuantityOfDoublePresentation_Time(Me)
            Return back
        End Function

        ''' <summary>
        ''' A null target is ignored. The value, the settings, the bounds and the step are copied.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Time)
            If Not target Is Nothing Then
                ' The value is written straight into the target's field, and the bounds and step
                ' go through its public base-unit properties. All of them are base-unit numbers,
                ' so no conversion is needed.
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target.MaxValueInBaseUnit = _maxValueInBaseUnit
                target.MinValueInBaseUnit = _minValueInBaseUnit
                target.IncrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) _
            Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType throws InvalidCastException when target is not the mutable presentation type.
            ' A Nothing target passes through unchanged and DeepCopyInPlace then ignores it.
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Time = CType(target, PhysicalQuantityOfDoublePresentation_Time)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

#End Region
    End Class
End Namespace
