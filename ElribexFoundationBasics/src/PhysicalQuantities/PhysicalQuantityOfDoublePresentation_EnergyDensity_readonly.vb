' Read-only counterpart of the energy-density presentation quantity, with the same settings,
' base-unit limits and step. PresentationValue cannot be written, though limits, step and format
' still have setters, and +, - and DeepCopy return the mutable type. Unit handling sits in two
' pairs of conversion helpers. Each looks up the unit instance, rejects units of other quantities
' with InvalidCastException, and converts through DerivedUnit when the instance is one; otherwise
' it returns the number unchanged. The instance helpers read the active unit from the settings, so
' the settings must exist before they run. The shared helpers take the unit explicitly and serve
' the constructor that converts before any settings are stored.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
Partial Public Class PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly

    Inherits PhysicalQuantityOfDouble_EnergyDensity_readonly

    Implements IDeepCloneAndDeepCopy

    ''' <summary>
    ''' Only units in the shared dictionary are accepted; others throw ArgumentException. Changing
    ''' it alters only how values are shown.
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
    ''' Private here, unlike the mutable class's field, so only members of this class reach it.
    ''' </summary>
    Private _presentationSettings As PresentationSettingsOfDouble

    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    Private Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Writing throws MemberAccessException. Reading converts the base value to the active unit
    ''' through the base class's unit-indexed Value.
    ''' </summary>
    Public Property PresentationValue As Double
        Set(value As Double)
            Throw New MemberAccessException
        End Set
        Get
            Return MyBase.Value(PresentationUnit)
        End Get
    End Property

    Public Property PresentationFormat As String
        Set(value As String)
            Me._presentationSettings.ActiveFormat = value
        End Set
        Get
            Return Me._presentationSettings.ActiveFormat
        End Get
    End Property

    ''' <summary>
    ''' Limits and step are stored in base units and converted through the active unit by the
    ''' helpers below. An energy-density unit that is not a DerivedUnit leaves the number unchanged.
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

    ''' <summary>
    ''' The step is converted as an absolute value with the same helpers as the limits.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
        End Get
        Set(value As Double)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Unconverted access to the stored limits and step, in base units.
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
    ''' Shows the value in the active unit, formatted with the active format and followed by a space
    ''' and the unit symbol from the shared dictionary. With "######0.##", 2.5 prints as "2.5".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    ''' <summary>
    ''' Fills the shared unit dictionary once, before any instance checks a unit against it.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary
    End Sub

    'Generated Constructor
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly)
        ' Deep-copies the source's settings so the new object has its own; limits and step are
        ' taken over as base-unit numbers.
        MyBase.New(sourceObject)
        With sourceObject
            Me._presentationSettings = .PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = .MaxValueInBaseUnit
            Me._minValueInBaseUnit = .MinValueInBaseUnit
            Me._incrementInBaseUnit = .IncrementInBaseUnit
        End With
    End Sub

    'Generated Constructor
    Public Sub New(name As String, valueInBaseUnit As Double,
                   Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional incrementInBaseUnit As Double = 1)
        ' All numbers are base-unit values. The settings start with the base unit active, the
        ' given name and format "######0.##".
        MyBase.New(valueInBaseUnit)
        Me._presentationSettings = New PresentationSettingsOfDouble(Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantityOfDouble_EnergyDensity_readonly._baseunit.UnitsEnum, name, "######0.##")
        Me._maxValueInBaseUnit = maxValueInBaseUnit
        Me._minValueInBaseUnit = minValueInBaseUnit
        Me._incrementInBaseUnit = incrementInBaseUnit
    End Sub

    'Generated Constructor
    Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_EnergyDensity_readonly,
                   Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional incrementInBaseUnit As Double = 1)
        ' Same as the constructor above, but the starting value comes from an existing
        ' energy-density quantity.
        MyBase.New(valueInBaseUnit)
        Me._presentationSettings = New PresentationSettingsOfDouble(Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantityOfDouble_EnergyDensity_readonly._baseunit.UnitsEnum, name, "######0.##")
        Me._maxValueInBaseUnit = maxValueInBaseUnit
        Me._minValueInBaseUnit = minValueInBaseUnit
        Me._incrementInBaseUnit = incrementInBaseUnit
    End Sub

    'Generated Constructor
    Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double,
                   Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                   Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                   Optional incrementInPresentationUnit As Double = 1)
        ' The value must be converted before the base constructor runs, when no settings are
        ' stored yet. That is why the shared helper gets presentationSettings.ActiveUnit
        ' explicitly.
        MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
        If presentationSettings Is Nothing Then Exit Sub
        ' The settings are stored before the limits are converted, because the instance helper on
        ' the next lines reads the active unit from them. The default infinite limits go through
        ' the same conversion.
        Me._presentationSettings = presentationSettings.DeepCopy

        Me._maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
        Me._minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
        Me._incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
    End Sub

#Region "presentation helper functions"

    ''' <summary>
    ''' Uses the unit active at the time of the call, so the result follows PresentationUnit.
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(valueInPresentationUnit As Double) As Double
        Return ConvertPresentationValueToBaseValue(PresentationUnit, valueInPresentationUnit)
    End Function

    ''' <summary>
    ''' Converts a value that's meant to be displayed as specified by the given presentationunit
    ''' to the internal base value as it would be internally stored.
    ''' </summary>
    ''' <remarks>Ensures that the presentation unit is in the given physical dimension.</remarks>
    Private Shared Function ConvertPresentationValueToBaseValue(unit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, valueInPresentationUnit As Double) As Double
        ' Unlike the mutable class, the base unit and DefaultAndBase are not short-cut here; they
        ' are looked up with GetInstance like any other unit.
        Dim pu As Units.PhysicalUnit
        pu = Units.PhysicalUnit.GetInstance(unit)
        If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
            ' An energy-density unit instance that is not a DerivedUnit is treated like the base
            ' unit: the number comes back unchanged.
            Dim du = TryCast(pu, Units.DerivedUnit)
            If du IsNot Nothing Then
                Return du.ConvertDisplayedToInternal(valueInPresentationUnit)
            Else
                Return valueInPresentationUnit
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

    Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function

    ''' <summary>
    ''' Inverse of the helper above: turns a stored base value into the given unit, with the same
    ''' quantity check and the same pass-through for units that are not DerivedUnit.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(unit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, baseValue As Double) As Double
        Dim pu As Units.PhysicalUnit
        pu = Units.PhysicalUnit.GetInstance(unit)
        If pu.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
            Dim du = TryCast(pu, Units.DerivedUnit)
            If du IsNot Nothing Then
                Return du.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

#End Region


    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Applies the caller's format to the value in the active unit, with no unit symbol.
    ''' </summary>
    Public Overloads Function ToString(format As String) As String
        Return MyBase.Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function


    ''' <summary>
    ''' Returns the mutable type: a copy of a, with a's settings, limits and step, to which b's
    ''' base-unit value is added. a itself is left unchanged.
    ''' </summary>
    Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDoublePresentation_EnergyDensity
        Dim result As New PhysicalQuantityOfDoublePresentation_EnergyDensity(a)
        result._value += b._value
        Return result
    End Operator

    ''' <summary>
    ''' As +, but subtracting b's base-unit value.
    ''' </summary>
    Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDoublePresentation_EnergyDensity
        Dim result As New PhysicalQuantityOfDoublePresentation_EnergyDensity(a)
        result._value -= b._value
        Return result
    End Operator

    ''' <summary>
    ''' Returns a mutable copy made by the mutable class's copy constructor, which deep-copies the
    ''' settings.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_EnergyDensity
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly Then
            Throw New Exception("wrong DeepCopy called")
        End If

        Dim result As PhysicalQuantityOfDoublePresentation_EnergyDensity

        result = New PhysicalQuantityOfDoublePresentation_EnergyDensity(Me)

        Return result
    End Function

    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_EnergyDensity)
        ' A null target is ignored silently. The value, the limits, the increment and the settings
        ' are copied, and the settings go into the target's existing object.
        If target IsNot Nothing Then
            target._value = Me._value
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
        End If
    End Sub

    ''' <summary>
    ''' Interface entry point; hands the untyped target on to the DeepCopyInPlace above.
    ''' </summary>
    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        DeepCopyInPlace(target)
    End Sub

End Class
End Namespace
