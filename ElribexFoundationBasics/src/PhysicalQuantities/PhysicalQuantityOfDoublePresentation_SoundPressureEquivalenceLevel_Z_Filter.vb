' Holds a double of the quantity kind SoundPressureEquivalenceLevel_Z_Filter together with
' presentation data: a name, an active unit, a number format, and minimum, maximum and increment
' limits. The value and all three limits are stored in the base unit. Each Presentation* property
' converts through the DerivedUnit of the active unit on every read or write, so switching
' PresentationUnit changes only how numbers are shown, never what is stored. The active unit must
' be a key of the shared unit dictionary that the shared constructor fills. Copies go through the
' copy constructor, which deep copies the settings, and the + and - operators build such a copy
' and shift its base value.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter

#Region "Presentation"
#Region "properties"

#Region "unitrelated"
        ''' <summary>
        ''' the unit of the value needing presentation
        ''' </summary>
        ''' <returns></returns>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, so it travels with every deep copy
                ' of the settings.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only units listed in the shared dictionary are accepted, which also guarantees
                ' that ToString can look up the unit symbol later.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' the presentationsettings regarding units and format
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityPresentation.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' This is the same shared dictionary for every instance; it is filled once in the shared
        ''' constructor.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' access the value
        ''' </summary>
        ''' <returns></returns>
        Public Property PresentationValue As Double
            Get
                ' Reads the value in the active unit through the unit-aware Value overload below;
                ' the stored base value is not changed by the conversion.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>
        ''' read or set the format used to present the value
        ''' </summary>
        ''' <value>ActiveFormat</value>
        ''' <returns>ActiveFormat</returns>
        Public Property PresentationFormat As String Implements IPhysicalQuantityPresentation.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase both mean the stored number is returned
                ' unconverted. VB's Or evaluates both enum comparisons, which is harmless here.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    ' Any other unit must belong to the same quantity kind and must be a
                    ' DerivedUnit; DirectCast throws InvalidCastException if it is not one.
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        Return dU.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' The setter mirrors the getter, so a value written in the active unit and read
                ' back in the same unit goes through ConvertDisplayedToInternal and then
                ' ConvertInternalToDisplayed.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        _minValueInBaseUnit = dU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        Return dU.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        _maxValueInBaseUnit = dU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The increment is converted with the same point conversion as the value and limits, not
        ''' as a difference of two values.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        Return dU.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        _incrementInBaseUnit = dU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

#End Region 'unitrelated

#Region "not (easily) unitrelated"
        ''' <summary>
        ''' value / minvalue / maxvalue / incrementvalue as MemberOfEnumeration in base unit to circumvent inexactness of doubles
        ''' </summary>
        ''' <returns></returns>
        Public Property MinValueInBaseUnit As Double
            Get
                ' These raw accessors bypass unit conversion entirely; callers must supply
                ' base-unit numbers.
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

#End Region 'not easily unitrelated

#End Region 'properties

#Region "presentationfunctions"

        Public Overrides Function ToString() As String
            ' Formats the value in the active unit and appends a space and the unit symbol; with
            ' the default format "######0.##", a value of 3.5 becomes "3.5" and 0 becomes "0"
            ' before the symbol.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function
#End Region 'presentationfunctions

#Region "constructors"

        ''' <summary>
        ''' Runs once for the type before first use, so PresentationUnits is populated before any
        ''' instance setter checks it.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' Copy constructor used by DeepCopy and by both operators. The settings are deep copied so
        ''' the copy's unit and format can change without affecting the source.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' With only a name given, the value is 0, the limits are negative and positive infinity,
        ''' and the increment is 1, all in the base unit.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0.0R, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            MyBase.New(invalue)
            ' New settings start in the base unit with the format "######0.##": up to two decimals
            ' and at least one integer digit.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the numeric constructor but takes the initial value from another quantity object
        ''' through the base class; the limits are still plain base-unit numbers.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0R)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

#End Region 'constructor

        Public ReadOnly Property Name As String Implements IPhysicalQuantityPresentation.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike the parameterless ToString, this uses the caller's format and appends no unit
        ''' symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPresentationOfDouble.ToString
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
        ''' <summary>
        ''' a is copied with its settings and limits, then b's raw stored value is added to the
        ''' copy's base value, leaving a unchanged. For example, base values 60 and 3 give a new
        ''' object holding 63 with a's name, unit and limits. No min or max check is made.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
            Dim x = New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(a)
            x._value += b._value
            Return x
        End Operator

        ''' <summary>
        ''' Mirrors + but subtracts, so base values 60 and 3 give 57 in a fresh copy of a.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
            Dim x = New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(a)
            x._value -= b._value
            Return x
        End Operator

#End Region 'Presentation

#Region "Value in other units"
#Region "value"

        ''' <summary>
        ''' value in baseunit / contained in other class
        ''' </summary>
        ''' <returns></returns>
        Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_Z_Filter).Value
            Get
                ' Base-unit access with no conversion and no check against the min or max limits.
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' sets and reads the value in unit u 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <CLSCompliant(False)>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double Implements IPhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_Z_Filter).Value
            Get
                ' Conversion path for an arbitrary unit; the presentation properties above route
                ' through this with the active unit.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    ' A unit of a different quantity kind raises NotImplementedException here,
                    ' whereas the Presentation* limit properties raise InvalidCastException for
                    ' the same case.
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        Return dU.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' The setter converts the incoming number to the base unit so _value stays in the
                ' base unit whatever unit the caller used.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                        Dim dU As DerivedUnit = DirectCast(unit, DerivedUnit)
                        _value = dU.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#End Region 'value

#End Region 'Value in other units

#Region "general functions"

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' The whole copy is made by the copy constructor, so value, settings and limits match
            ' this instance.
            Dim x As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(Me)
            Return x
        End Function

        ''' <summary>
        ''' A Nothing target is ignored. The base class copies the value part, then the settings are
        ''' copied into the target's existing settings object. The min, max and increment are
        ''' copied as well.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter) Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter).DeepCopyInPlace
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                ' Writes into the target's existing settings object instead of replacing it, so
                ' the target keeps the same settings instance.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#End Region 'generic functions

    End Class
End Namespace
