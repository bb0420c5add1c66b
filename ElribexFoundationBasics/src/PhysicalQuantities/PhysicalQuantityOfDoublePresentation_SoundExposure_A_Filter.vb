' Holds a mutable A-filtered sound exposure value together with presentation settings (active
' unit, name, number format) and minimum, maximum and increment bounds stored in the base unit.
' Each presentation-facing property converts between the active unit and the base unit on every
' access. The base unit and DefaultAndBase use the stored number as is; any other unit of this
' quantity goes through its DerivedUnit conversion. The indexed Value property applies the same
' rule for any requested unit, and PresentationValue is routed through it. A shared constructor
' fills the allowed-unit dictionary once per type, and only units in it can become the active
' unit.
Option Explicit On
Option Strict On
Option Infer Off

Namespace PhysicalQuantities

Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
	Inherits PhysicalQuantityOfDouble_SoundExposure_A_Filter

#Region "Additional Properties"

    ''' <summary>
    ''' Setting a unit that is not a key of the shared dictionary throws ArgumentException and keeps
    ''' the previous unit.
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
    ''' Reads and writes through the indexed Value property in the active unit, so the stored number
    ''' stays in the base unit whichever unit is shown.
    ''' </summary>
    Public Property PresentationValue As Double
        Get
            Return Value(PresentationUnit)
        End Get
        Set
            ' The Me. qualifier is needed because the setter's implicit parameter named Value
            ' hides the Value property here; the right-hand Value is the new number.
            Me.Value(PresentationUnit) = Value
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
    ''' With the base unit or DefaultAndBase active, the stored bound is returned as is. Any other
    ''' unit must belong to this quantity, and DirectCast then requires it to be a DerivedUnit. Both
    ''' failure cases end in InvalidCastException.
    ''' </summary>
    Public Property PresentationMinValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    Return derivedUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            ' Writing converts the given number from the active unit into the base unit before
            ' storing it, under the same unit rules as the getter.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    _minValueInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as PresentationMinValue, applied to the upper bound in both directions.
    ''' </summary>
    Public Property PresentationMaxValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    Return derivedUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    _maxValueInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same conversion pattern once more, this time for the step size.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    Return derivedUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    _incrementInBaseUnit = derivedUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Direct access to the bounds in base units with no conversion; nothing here enforces any
    ''' order between min and max.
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
    ''' Active-unit value in the active format, a space, then the unit symbol; with the default
    ''' format "######0.##" and the base unit active, 94.5 prints as "94.5" followed by the symbol.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Concat(Me.PresentationValue.ToString(Me.PresentationFormat), " ", _presentationUnits(Me.PresentationUnit).UnitSymbol)
    End Function

#End Region 'Additional Properties

#Region "Shadows Properties"

#End Region 'Shadows Properties

#Region "Additional Constructors"
    ''' <summary>
    ''' Type initializer: runs once before first use, so all instances share one allowed-unit
    ''' dictionary.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = _unitsystem.GetDictionary()
    End Sub

    ''' <summary>
    ''' Copy constructor from any object exposing the read-only presentation interface; the settings
    ''' are taken through DeepCopy instead of being shared, and the bounds are copied as Doubles.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly)
        MyBase.New(sourceObject)
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Value and bounds are in the base unit. The active unit starts as the base unit and the
    ''' format as "######0.##". When omitted, the value is 0, the bounds are negative and positive
    ''' infinity, and the increment is 1.0.
    ''' </summary>
    Public Sub New(iname As String, Optional invalue As Double = 0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

    ''' <summary>
    ''' Same defaults as the constructor above, but the initial value comes from an existing
    ''' read-only quantity of this kind.
    ''' </summary>
    Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub


	 Public ReadOnly Property Name As String
	 	Get
        	Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Only the number in the active unit, formatted with the given format string and without a
    ''' unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        Return Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function
#End Region 'Additional Constructors

#Region "Overrides"

    ''' <summary>
    ''' Unconverted read and write of the stored base-unit value.
    ''' </summary>
    Public Overloads Property Value() As Double
        Get
            Return _value
        End Get
        Set(ByVal value As Double)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' Unit-indexed access. The base unit or DefaultAndBase reads the stored value directly. Any
    ''' other unit of this quantity converts through its DerivedUnit, and DirectCast throws
    ''' InvalidCastException for a non-derived one. A unit of another quantity throws
    ''' NotImplementedException here, not the InvalidCastException used by the Presentation* bounds.
    ''' </summary>
    Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double
        Get
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    Return derivedUnit.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(ByVal Value As Double)
            ' Writing stores the converted base-unit number, so a later read in any other unit
            ' converts again from this single stored value.
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                _value = Value
            Else
                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                    Dim derivedUnit As Units.DerivedUnit = DirectCast(unit, Units.DerivedUnit)
                    _value = derivedUnit.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property



#End Region 'Overrides

#Region "Non-Shared Methods"

    ''' <summary>
    ''' Returns a new instance built by the copy constructor above, which carries the value, a copy
    ''' of the settings and the bounds.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter

        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter Then
            ' Dieser Punkt wird nie erreicht wenn die Methode / der Klon in der Klasse / Ableitung korrekt überinschrieben ist.
            Throw New System.Exception("wrong DeepCopy called")
        End If

        Dim newObject As New PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter(Me)

        Return newObject

    End Function

    ''' <summary>
    ''' Fills an existing target instead of allocating. The base class copies its part first. The
    ''' settings are then copied into the target's settings object, and the three bounds are written
    ''' straight to the target's fields. A Nothing target is ignored.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter)
        If Not target Is Nothing Then
            MyBase.DeepCopyInPlace(target)
            _presentationSettings.DeepCopyInPlace(target._PresentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End If
    End Sub

#End Region   'Non-Shared Methods

End Class

End Namespace
