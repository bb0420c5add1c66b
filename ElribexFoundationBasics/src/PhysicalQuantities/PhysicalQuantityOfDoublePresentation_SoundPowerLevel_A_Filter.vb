' Holds an A-filtered sound power level as a mutable quantity with presentation data. That data is
' a shared table of allowed units, a per-instance settings object for the active unit, format and
' name, and minimum, maximum and increment limits stored in the base unit. The value lives in
' _value in the base unit; Value(u), PresentationValue and the three presentation limits convert
' between it and the active unit on each access, and they skip conversion for the base unit and
' DefaultAndBase. The + and - operators apply a LogLevelbonus to a copy, and DeepCopy and
' DeepCopyInPlace duplicate the value, settings and limits.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
    Inherits PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter

    ''' <summary>
    ''' Zugriff auf die bevorzugte Einheit der Darstellung
    ''' </summary>
    ''' <returns>
    ''' <para><see cref="Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum">Elribex.Foundation.Basics.PhysicalQuantities.Units</see></para>
    ''' </returns>
    ''' <seelaso>PhysicalQuantityOfDouble</seelaso>
    Public Property PresentationUnit As UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As UnitsEnum)
            ' Only units present in the shared table are accepted; anything else raises
            ' ArgumentException and keeps the current unit.
            If PresentationUnits.ContainsKey(value) Then
                _presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Exposes the settings field itself; PresentationUnit, PresentationFormat, Name and ToString
    ''' all read through it.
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
    ''' Direkte flüchtige Bearbeitungseigenschaft
    ''' </summary>
    Public Overloads Property PresentationValue As Double
        Get
            Return Me.Value(PresentationUnit)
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

    ''' <summary>
    ''' The base unit and DefaultAndBase return the field as is. Any other unit must belong to this
    ''' quantity and is cast to DerivedUnit with DirectCast, so a non-derived unit or a unit of
    ''' another quantity raises InvalidCastException.
    ''' </summary>
    Public Property PresentationMinValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Get
        Set(value As Double)
            ' Applies the same three cases in reverse, converting the displayed number into the
            ' base unit before storing it.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        _minValueInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as PresentationMinValue, applied to the maximum limit.
    ''' </summary>
    Public Property PresentationMaxValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        _maxValueInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern again for the step size, which is converted like any other value of the
    ''' quantity.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                Dim unit = PhysicalUnit.GetInstance(PresentationUnit)
                Select Case unit.PhysicalQuantitiesEnum
                    Case PhysicalQuantities.SoundPowerLevel_A_Filter
                        Dim dunit2 = DirectCast(unit, DerivedUnit)
                        _incrementInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Case Else
                        Throw New InvalidCastException
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unconverted access to the limit fields, independent of the active unit.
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
    Public Overrides Function ToString() As String
        ' Formats the displayed value with the active format and appends the symbol of the active
        ' unit from the shared table, so 3.5 in a unit with symbol S gives "3.5 S".
        Return Me.PresentationValue.ToString(PresentationFormat) & " " & Me.PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    Shared Sub New()
        ' Runs once before any instance exists and fills the table from the read-only type's unit
        ' system, which the PresentationUnit setter and ToString then depend on.
        _presentationUnits = PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly._unitsystem.GetDictionary
    End Sub

    ''' <summary>
    ''' Accepts any implementation of the read-only presentation interface; the operators and
    ''' DeepCopy pass this type through it. The settings are taken through DeepCopy rather than
    ''' sharing the source's reference.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly)
        MyBase.New(sourceObject)
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' The value is optional and defaults to 0.0; value and limits are in the base unit, which
    ''' starts active with format "######0.##".
    ''' </summary>
    Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0.0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

    ''' <summary>
    ''' Same as above, but the base part is built from an existing read-only quantity instead of a
    ''' raw number.
    ''' </summary>
    Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

    Public Overloads ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    Public Overloads Function ToString(ByVal format As String) As String
        ' Formats the value in the active unit with the caller's format and appends no unit
        ' symbol.
        Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' Addition eines LogLevelbonus zu einem SoundPowerLevel_A_Filter erzeugt ein SoundPowerLevel_A_Filter
    ''' </summary>
    Public Overloads Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter,
                                                  ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        ' Works on a copy made by the copy constructor, so a is not changed. The internal values
        ' are added directly, for example 80 plus 3 stores 83 with a's settings and limits.
        Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(a)
        result._value += b._value
        Return result
    End Operator


    ''' <summary>
    ''' Subtraktion eines LogLevelbonus von einem SoundPowerLevel_A_Filter erzeugt ein SoundPowerLevel_A_Filter
    ''' </summary>
    Public Overloads Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter,
                                                  ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        ' Likewise on a copy: internal 80 minus 3 stores 77 and keeps a's settings and limits.
        Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(a)
        result._value -= b._value
        Return result
    End Operator

    ''' <summary>
    ''' Unit-free access to the stored base-unit value; nothing here compares it against the min or
    ''' max limits.
    ''' </summary>
    Public Overloads Property Value As Double
        Get
            Return _value
        End Get
        Set(value As Double)
            _value = value
        End Set
    End Property

    Public Overloads Property Value(ByVal u As UnitsEnum) As Double
        Get
            ' The base unit and DefaultAndBase return _value directly. Any other unit is cast to
            ' DerivedUnit with CType, so a unit that is not derived raises InvalidCastException.
            If u = PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return Me._value
            Return CType(PhysicalUnit.GetInstance(u), DerivedUnit).ConvertInternalToDisplayed(Me._value)
        End Get
        Set(ByVal Value As Double)
            ' The setter converts through DerivedUnit for every unit u, without the base-unit
            ' shortcut the getter takes.
            Me._value = CType(PhysicalUnit.GetInstance(u), DerivedUnit).ConvertDisplayedToInternal(Value)
        End Set
    End Property

    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        ' Only an instance of exactly this type passes the check, so a derived instance raises an
        ' Exception instead of being copied as this type.
        If Me.GetType IsNot GetType(PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter) Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(Me)
    End Function

    ''' <summary>
    ''' A null target is ignored; the base class copies its own state first, then the settings are
    ''' written into the target's existing settings object and the limit fields are assigned
    ''' directly.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter)
        If target Is Nothing Then Return
        MyBase.DeepCopyInPlace(target)
        Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
        target._minValueInBaseUnit = Me._minValueInBaseUnit
        target._maxValueInBaseUnit = Me._maxValueInBaseUnit
        target._incrementInBaseUnit = Me._incrementInBaseUnit
    End Sub
End Class
End Namespace
