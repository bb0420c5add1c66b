' Wraps a read-only Z-filtered sound exposure level with presentation data: a settings object
' holding the active display unit, a name and a number format, plus minimum, maximum and increment
' bounds kept in the base unit. The stored value and bounds stay in the base unit. The
' presentation properties convert on every read or write through the paired
' ConvertPresentationValueToBaseValue and ConvertBaseValueToPresentationValue functions, which use
' the DerivedUnit conversion when the active unit is a derived unit. The shared constructor loads
' the allowed-unit dictionary once per type. Copies and the + and - operators return
' PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter instances.
Option Explicit On
Option Strict On
Option Infer Off

Namespace PhysicalQuantities

Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly
	Inherits PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly

#Region "Additional Properties"

    ''' <summary>
    ''' Only units that are keys of the shared _presentationUnits dictionary can be selected; any
    ''' other unit throws ArgumentException and leaves the active unit unchanged.
    ''' </summary>
    Public Property PresentationUnit As Units.UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set
            If _presentationUnits.ContainsKey(Value) Then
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

    Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property
    ''' <summary>
    ''' Reads the stored value through the class's default indexed property in the active unit;
    ''' assigning always throws MemberAccessException, so the value cannot be changed through this
    ''' property.
    ''' </summary>
    Public Property PresentationValue As Double
        Get
            Return Me(PresentationUnit)
        End Get
        Set(ByVal value As Double)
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

    ''' <summary>
    ''' Min, max and increment are held only in base units, and these three properties convert
    ''' through the active unit on each access, so changing PresentationUnit changes what they
    ''' report without touching the stored bounds.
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


    ''' <summary>
    ''' Raw accessors for the same bounds: no unit conversion and no range check are applied on
    ''' either read or write.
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
    ''' Formats the active-unit value with the active format, then appends a space and the unit
    ''' symbol looked up in the dictionary; with the default format "######0.##" and the base unit
    ''' active, 83.456 prints as "83.46" followed by the symbol.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Concat(Me.PresentationValue.ToString(Me.PresentationFormat), " ", _presentationUnits(Me.PresentationUnit).UnitSymbol)
    End Function

#End Region 'Additional Properties

#Region "Shadows Readonly Properties"


#End Region 'Shadows Readonly Properties

#Region "Additional Constructors"
    ''' <summary>
    ''' Runs once per type before first use, so every instance shares one dictionary of allowed
    ''' presentation units taken from the type's unit system.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary()
    End Sub

    ''' <summary>
    ''' Copy constructor: the settings are taken through DeepCopy instead of sharing the source's
    ''' settings object, while the bounds are copied as plain Double values.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly)
        MyBase.New(sourceObject)
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Value and bounds are given in the base unit. The active unit starts as the base unit, the
    ''' name goes into the settings, and the format is "######0.##". When omitted, the bounds are
    ''' negative and positive infinity and the increment is 1.0.
    ''' </summary>
    Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
        MyBase.New(valueInBaseUnit)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Same defaults as the constructor above, but the initial value is taken from another quantity
    ''' of this kind instead of a raw Double.
    ''' </summary>
    Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
        MyBase.New(valueInBaseUnit)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub


    ''' <summary>
    ''' Value and bounds are given in presentationSettings.ActiveUnit. The value is converted by the
    ''' shared overload before the base constructor runs. The bounds are converted only after the
    ''' settings copy is stored, because the instance overload reads the unit from
    ''' _presentationSettings.
    ''' </summary>
    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
        MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
        If Not presentationSettings Is Nothing Then
            _presentationSettings = presentationSettings.DeepCopy
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End If
    End Sub


    ''' <summary>
    ''' Instance overload that always converts from the current active unit.
    ''' </summary>
    Private Overloads Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function

    ''' <summary>
    ''' Three-way choice on the unit. A unit of another quantity throws InvalidCastException. A
    ''' derived unit of this quantity converts the displayed value to the internal one. A
    ''' non-derived unit of this quantity returns the value unchanged.
    ''' </summary>
    Private Shared Overloads Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
        Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
            Dim derivedUnit As Units.DerivedUnit = TryCast(unit, Units.DerivedUnit)
            If Not derivedUnit Is Nothing Then
                Return derivedUnit.ConvertDisplayedToInternal(presentationValue)
            Else
                Return presentationValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

    ''' <summary>
    ''' Inverse direction with the same three-way unit choice; the Presentation* getters use this
    ''' overload, while their setters use ConvertPresentationValueToBaseValue.
    ''' </summary>
    Private Overloads Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function

    Private Shared Overloads Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
        Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
            Dim derivedUnit As Units.DerivedUnit = TryCast(unit, Units.DerivedUnit)
            If Not derivedUnit Is Nothing Then
                Return derivedUnit.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

	 ''' <summary>
	 ''' The name stored in the presentation settings, set by the constructors.
	 ''' </summary>
	 Public ReadOnly Property Name As String
	 	Get
        	Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Formats only the number in the active unit with the given format; unlike the parameterless
    ''' ToString, no unit symbol is appended.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' Adds a level bonus: a is copied into a new mutable instance and b's raw base-unit value is
    ''' added to it, so 80 plus a bonus of 3 gives 83; a itself is not modified.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(a)
        result._value += b._value
        Return result
    End Operator

    ''' <summary>
    ''' Subtracts the bonus the same way, so 80 minus a bonus of 3 gives 77, again leaving a
    ''' unchanged.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(a)
        result._value -= b._value
        Return result
    End Operator

#End Region 'Additional Constructors

#Region "Non-Shared Methods"

    ''' <summary>
    ''' Returns a new mutable instance built from Me by the constructor of the mutable class.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter

        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly Then
            ' Dieser Punkt wird nie erreicht wenn die Methode / der Klon in der Klasse / Ableitung korrekt überinschrieben ist.
            Throw New System.Exception("wrong DeepCopy called")
        End If

        Dim newObject As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter(Me)

        Return newObject

    End Function

    ''' <summary>
    ''' Copies onto an existing target instead of allocating: the raw value, the settings through
    ''' their own DeepCopyInPlace, and the three bounds; a Nothing target is ignored.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter)
        If Not target Is Nothing Then
            target._value = _value
            _presentationSettings.DeepCopyInPlace(target._PresentationSettings)
            target.MaxValueInBaseUnit = _maxValueInBaseUnit
            target.MinValueInBaseUnit = _minValueInBaseUnit
            target.IncrementInBaseUnit = _incrementInBaseUnit
        End If
    End Sub

    ''' <summary>
    ''' Interface entry point: DirectCast throws InvalidCastException when target is not the mutable
    ''' presentation class, and a Nothing target passes through as Nothing to the no-op branch
    ''' above.
    ''' </summary>
    Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim newObject As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter)
        Me.DeepCopyInPlace(newObject)
    End Sub

#End Region   'Non-Shared Methods

End Class

End Namespace
