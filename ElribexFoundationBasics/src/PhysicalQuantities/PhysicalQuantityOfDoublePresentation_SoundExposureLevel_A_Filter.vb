' Holds a writable A-filtered sound exposure level together with presentation settings. The value,
' minimum, maximum and increment are all stored in the base unit, and each presentation property
' converts them into or out of the active unit held in the settings. Each conversion is written
' out in place: the base unit or DefaultAndBase passes the number through, and any other unit must
' belong to this quantity and be a DerivedUnit. The plus and minus operators return a copy shifted
' by a level bonus. DeepCopy and DeepCopyInPlace carry over the value, settings and limits.
Namespace PhysicalQuantities
''' <summary>
''' physical quantity of sound exposure level (A filter)
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
    Inherits PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
    'Zwecks serialisierbarkeit kein Interface

#Region "Presentation Related Properties"

    ''' <summary>
    ''' Only units in the shared units dictionary can become active. Any other unit throws
    ''' ArgumentException and leaves the previous unit in place.
    ''' </summary>
    Public Property PresentationUnit As Units.UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As Units.UnitsEnum)
            If PresentationUnits.ContainsKey(value) = True Then
                _presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the held settings object itself, not a copy.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    ''' <summary>
    ''' Specifies the Units Available for this Quantity. (Read Only)
    ''' </summary>
    Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes through Value(u) with the active unit, so a number set in a derived unit is
    ''' converted and stored in the base unit.
    ''' </summary>
    Public Property PresentationValue As Double
        Get
            Return Value(PresentationUnit)
        End Get
        Set(value As Double)
            Me.Value(PresentationUnit) = value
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
            ' The base unit or DefaultAndBase returns the stored minimum unchanged; other units
            ' are converted from the base unit. A unit of another quantity throws
            ' InvalidCastException, and CType also throws InvalidCastException when a unit of this
            ' quantity is not a DerivedUnit.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    Return targetAbstractUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            ' The setter mirrors the getter: the number is taken as given in the active unit and
            ' stored in the base unit.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    _minValueInBaseUnit = targetAbstractUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    Public Property PresentationMaxValue As Double
        Get
            ' Applies the same conversion rules as PresentationMinValue to the stored maximum.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    Return targetAbstractUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    _maxValueInBaseUnit = targetAbstractUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    Public Property PresentationIncrement As Double
        Get
            ' Applies the same rules to the increment, which goes through the same
            ' ConvertInternalToDisplayed and ConvertDisplayedToInternal calls as the limits.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    Return targetAbstractUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    _incrementInBaseUnit = targetAbstractUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives raw base-unit access to the limits, with no conversion and no check that min stays
    ''' below max or that the value lies between them.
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
    ''' Formats the value in the active unit with the active format, then appends a space and the
    ''' unit symbol. With the default format "######0.##" and the base unit active, a stored 85.126
    ''' gives "85.13" followed by the symbol.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    ''' <summary>
    ''' Specifies the Units Available for this Quantity.
    ''' </summary>
    Shared _presentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary

#End Region 'Properties zur Darstellung der Werte

#Region "Constructor"

    ''' <summary>
    ''' The value comes through the base constructor, the settings through DeepCopy, and the limits
    ''' as base-unit numbers without conversion. The arithmetic operators and DeepCopy build their
    ''' results through this constructor.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly)
        MyBase.New(sourceObject)
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' invalue, minValue, maxValue and increment are base-unit numbers. The defaults give a value
    ''' of 0, an open range from negative to positive infinity, and an increment of one.
    ''' </summary>
    Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0.0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
        MyBase.New(invalue)

        'Weist den Settings die BaseUnit (Enum) zu, welche Standardmäßig als aktive Unit gesetzt wird.
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

    ''' <summary>
    ''' Takes the value from a readonly quantity of this kind; the limits are still base-unit
    ''' numbers.
    ''' </summary>
    Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
        MyBase.New(invalue)

        'Weist den Settings die BaseUnit (Enum) zu, welche Standardmäßig als aktive Unit gesetzt wird.
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

#End Region 'Konstruktoren

#Region "Formatted Output"
    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Formats only the number in the active unit, with no unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        Return Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function

#End Region

#Region "Arithmetic - Operators"


    ''' <summary>
    ''' Copies a with its settings and limits, then adds b's stored value to the copy's base value,
    ''' leaving a unchanged. For a stored 80.0 and b stored 3.0, the result holds 83.0. The result
    ''' is not checked against the min and max limits.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        Dim _value As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(a)
        _value._value += b._value

        Return _value
    End Operator
    ''' <summary>
    ''' Works like the addition, but subtracts b's stored value: 80.0 minus 3.0 gives 77.0 in the
    ''' copy, with a's name, unit and limits.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        Dim _value As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(a)
        _value._value -= b._value

        Return _value
    End Operator
#End Region

#Region "Value"

    ''' <summary>
    ''' Without a unit, Value reads and writes the stored base-unit number directly.
    ''' </summary>
    Public Overloads Property Value As Double
        Get
            Return _value
        End Get
        Set(value As Double)
            _value = value
        End Set
    End Property

    Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double
        Get
            ' The base unit or DefaultAndBase passes the number through, and any other unit of
            ' this quantity is converted through its DerivedUnit. A unit of another quantity
            ' throws NotImplementedException here, not the InvalidCastException of the limit
            ' properties. Also, u is not checked against the units dictionary.
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    Return targetAbstractUnit.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(value As Double)
            ' The setter converts a number given in u back into the base unit before storing it.
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                _value = value
            Else
                Dim targetUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If targetUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim targetAbstractUnit As Units.DerivedUnit = CType(targetUnit, Units.DerivedUnit)
                    _value = targetAbstractUnit.ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

#End Region

#Region "Cloning"

    ''' <summary>
    ''' Shadows the base DeepCopy and returns a new instance built with the copy constructor, so the
    ''' value, settings and limits carry over.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        'implizite abfrage ob alle existierenden abgeleiteten Objekt DeepCopy überschreiben 
        'indem aufgerufener deepcopy schon oberstes objekt erzeugt wie angefragt
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter Then
            Throw New Exception("wrong DeepCopy called")
        End If
        Dim differentTarget As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter(Me)
        Return differentTarget
    End Function

    ''' <summary>
    ''' The base part is copied first, then the settings and the limit fields. A
    ''' Nothing target is ignored.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter)
        If target Is Nothing Then Exit Sub
        MyBase.DeepCopyInPlace(target)
        _presentationSettings.DeepCopyInPlace(target._presentationSettings)
        ' The limits are written straight into the target's fields as base-unit numbers, so the
        ' target's active unit plays no part.
        target._maxValueInBaseUnit = _maxValueInBaseUnit
        target._minValueInBaseUnit = _minValueInBaseUnit
        target._incrementInBaseUnit = _incrementInBaseUnit

    End Sub

#End Region

End Class
End Namespace
