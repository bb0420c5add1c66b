' Two partial classes add a presentation layer to the SoundPressureEquivalenceLevel_A_Filter
' quantity: a writable variant and a _readonly variant. Each instance keeps its value, minimum,
' maximum and increment in the base unit, next to a PresentationSettingsOfDouble object that holds
' the active unit, the number format and the name. The Presentation* properties convert between
' base values and the active unit through PhysicalUnit.GetInstance and DerivedUnit. Both classes
' fill a shared dictionary of allowed units once, from the _readonly quantity's unit system. The +
' and - operators and DeepCopy always return a new writable instance built by the copy
' constructor.
#Region "imports"

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

#End Region

#Region "PhysicalQuantityOfFloatPresentation"

Namespace PhysicalQuantities


    ''' <summary>
    ''' <para>Logarithmic sound pressure L in dB (decibel)</para>
    ''' </summary>
    ''' <remarks>
    ''' <para>0 dB (decibel) correspond to 20μPa (Micropascal).</para>
    ''' </remarks>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter

#Region "presentation"

        ''' <summary>
        ''' Reading returns the unit stored in the settings object. Setting accepts only keys of the
        ''' shared PresentationUnits dictionary; any other unit raises an ArgumentException, and the
        ''' settings stay unchanged.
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
        ''' Returns the settings object itself, not a copy, so changes made through it affect this
        ''' instance directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' The same static dictionary for every instance, filled once by the shared constructor.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes the stored base value through Value(PresentationUnit), so the number
        ''' depends on the unit that is active at the time of the call.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>
        ''' A .NET numeric format string; the constructors set it to "######0.##".
        ''' </summary>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Converts the stored base-unit minimum to the active unit on each read, and converts the
        ''' other way on each write, so the stored number is always in the base unit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase need no conversion, and the stored number is
                ' returned as it is.
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    ' Any other unit is looked up and must belong to this same quantity before its
                    ' DerivedUnit conversion is used.
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        ' DirectCast throws an InvalidCastException if the unit of this quantity
                        ' is not a DerivedUnit.
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        ' A unit of another quantity ends here. Value(u) raises a
                        ' NotImplementedException for the same case.
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        ' The entered value is converted to the base unit before it is stored, so
                        ' it keeps its meaning after PresentationUnit changes.
                        _minValueInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same base-unit and DerivedUnit rules as PresentationMinValue, applied to the
        ''' maximum.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        _maxValueInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rules as PresentationMinValue, with the increment passed through the
        ''' same conversion as an absolute value.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        _incrementInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the stored number with no conversion and no check against the other
        ''' limits, whatever the active unit is.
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
        ''' Formats the value in the active unit and appends the unit symbol. For example, with the
        ''' default format "######0.##", a base value of 63.456 is shown as "63.46", 63.4 as "63.4"
        ''' and 63 as "63", using the current culture's decimal separator.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' The symbol lookup uses PresentationUnit as the key. The PresentationUnit setter
            ' allows only dictionary keys, so the lookup succeeds for units set that way.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "constructors"

        ''' <summary>
        ''' Runs once for this type, before first use, so every instance shares one unit dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' creating a new instance as copy of another instance
        ''' </summary>
        ''' <param name="sourceObject">the object to copy from</param>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly)

            ' The base constructor receives the source for the value. The lines after it copy the
            ' presentation part.
            MyBase.New(sourceObject)
            ' The settings are deep-copied, so changing the copy's unit, format or name leaves the
            ' source unchanged.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy

            ' The limits are copied as plain base-unit numbers.
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' invalue and the limits are used as base-unit numbers. The defaults of -∞, +∞ and 1 leave
        ''' the range unbounded with a step of one.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)

            MyBase.New(invalue)
            ' A new instance always starts in the base unit with the format "######0.##".
            _presentationSettings = New PresentationSettingsOfDouble(
                activeUnit:=PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.
                                                    UnitsEnum,
                name:=iname,
                activeFormat:="######0.##")
            ' The limits are stored without conversion, because the active unit is the base unit
            ' at this point.
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment

        End Sub

        ''' <summary>
        ''' The value comes from the given quantity through the base constructor. Only its value is
        ''' used; the name, unit and limits are set here.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)

            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(
                activeUnit:=PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.
                                                    UnitsEnum,
                name:=iname,
                activeFormat:="######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment

        End Sub


#End Region

        ''' <summary>
        ''' Namen der aktiven Präsentation der Größe abfragen.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                ' Returns the name that was given to, or copied by, the constructor.
                Return _presentationSettings.Name
            End Get
        End Property


#Region "Method ToString with parameter"

        ''' <summary>
        ''' string representation of phys.quantity with the given formats
        ''' </summary>
        ''' <param name="format">format of the value-part of the string</param>
        ''' <returns>formated string representation of phys.quantity</returns>
        Public Overloads Function ToString(format As String) As String
            ' Formats only the number in the active unit with the given format. Unlike ToString(),
            ' it appends no unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function


#End Region

#Region "operator +=, -= to a PhysicalQuantityOfFloatPresentationjustValue"

        ''' <summary>
        ''' Adds a level bonus and returns a new instance; a is not changed.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
                 As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

            ' The copy constructor copies a's value, settings and limits, so the result keeps a's
            ' name, unit and format.
            Dim _Result As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(a)
            ' The addition works on raw base values. For example, a at 60 plus b at 3 gives 63 in
            ' the base unit, whatever units a and b display.
            _Result._value += b._value

            Return _Result

        End Operator

        ''' <summary>
        ''' The counterpart of + that subtracts the bonus. It also leaves a unchanged and returns a
        ''' new instance.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
        As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

            Dim _Result As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(a)
            ' Subtracts on base values. For example, 60 minus 3 gives 57.
            _Result._value -= b._value

            Return _Result

        End Operator

#End Region

#Region "Value"

        ''' <summary>
        ''' Reads and writes the raw stored base value, without looking at the presentation unit.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Converts through the unit given as argument, not through the active presentation unit.
        ''' PresentationValue and ToString(format) build on this property.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase give the stored value directly.
                If u = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    ' Only a unit of this quantity is converted. DirectCast then requires that it
                    ' is a DerivedUnit.
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_value)
                    Else
                        ' Any other quantity's unit raises a NotImplementedException here, unlike
                        ' the InvalidCastException raised by the Presentation* limits.
                        Throw New NotImplementedException()
                    End If
                End If
            End Get
            Set(value As Double)
                If u = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                        Dim derived As DerivedUnit = DirectCast(physUnit, DerivedUnit)
                        ' The given value is in unit u and is converted to the base unit before it
                        ' is stored.
                        _value = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Set
        End Property

#End Region

#Region "IDeepClone, IDeepCopy"

        ''' <summary>
        ''' creating a deep-copy of me
        ''' </summary>
        ''' <returns>the copy of me</returns>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
            If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter) Then Throw New Exception("wrong DeepCopy called")
            ' Builds a writable copy through the copy constructor, which deep-copies the settings.
            Return New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(Me)
        End Function

        ''' <summary>
        ''' copy my content
        ''' </summary>
        ''' <param name="target">the copy</param>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter)
            ' A target of Nothing is ignored, and nothing is copied.
            If target Is Nothing Then Return
            ' The base part is copied first, the presentation settings second and the limits
            ' last.
            MyBase.DeepCopyInPlace(target)
            ' Copies the settings into the target's existing settings object instead of replacing
            ' it, so references to that object stay valid.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End Sub

#End Region

    End Class

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly

#Region "presentation"

        ''' <summary>
        ''' Uses the same rule as in the writable class: only a unit in PresentationUnits is
        ''' accepted, otherwise an ArgumentException is raised.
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
        ''' In this variant, PresentationValue can only be read.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Any attempt to write the value this way raises a MemberAccessException, while
                ' format, unit and limits stay settable.
                Throw New MemberAccessException()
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
        ''' Uses the shared conversion helpers. They return the number unchanged for a unit of this
        ''' quantity that is not a DerivedUnit, and raise an InvalidCastException for a unit of
        ''' another quantity.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the stored numbers directly, with no unit conversion.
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
        ''' Builds the same value-plus-symbol text as the writable class, for example "63.46"
        ''' followed by a space and the symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "constructors"

        ''' <summary>
        ''' Fills this type's own shared dictionary from the same unit system that the writable
        ''' class uses.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' creating a new instance as copy of another instance
        ''' </summary>
        ''' <param name="sourceObject">the object to copy from</param>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly)

            ' Copies the value through the base constructor, then deep-copies the settings and
            ' copies the three limits as base-unit numbers.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy

            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' All numbers here are in the base unit, and the active unit starts as the base unit.
        ''' </summary>
        Public Sub New(name As String,
                       valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(
                activeUnit:=PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.
                                                    UnitsEnum,
                name:=name,
                activeFormat:="######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Takes only the value of the given quantity. The name and limits come from the other
        ''' arguments.
        ''' </summary>
        Public Sub New(name As String,
                       valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(
                activeUnit:=PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly._baseunit.
                                                    UnitsEnum,
                name:=name,
                activeFormat:="######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' In this constructor, all numbers are given in presentationSettings.ActiveUnit and are
        ''' converted to the base unit before they are stored.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble,
                       valueInPresentationUnit As Double,
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional incrementInPresentationUnit As Double = 1)

            ' The shared helper is needed here because the instance has no settings yet when the
            ' base constructor runs.
            MyBase.New(ConvertPresentationValueToBaseValue(
                    presentationUnit:=presentationSettings.ActiveUnit,
                    presentationValue:=valueInPresentationUnit
            ))

            If presentationSettings Is Nothing Then Return

            ' The settings must be copied before the next three lines, because the instance
            ' helpers read PresentationUnit from _presentationSettings. For example, a limit of 90
            ' in a derived unit is converted through that unit's ConvertDisplayedToInternal.
            _presentationSettings = presentationSettings.DeepCopy
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)

        End Sub

#End Region

#Region "conversion"

        ''' <summary>
        ''' Converts using the unit that is active now, so the same number gives a different base
        ''' value after PresentationUnit changes.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Looks up the unit. It converts through DerivedUnit when the unit is one, passes the
        ''' value through unchanged for another unit of this quantity, and raises an
        ''' InvalidCastException for any other quantity.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                ' TryCast instead of DirectCast lets a unit of this quantity that is not a
                ' DerivedUnit fall through to the unchanged return below.
                Dim derived As DerivedUnit = TryCast(physUnit, DerivedUnit)
                If derived IsNot Nothing Then
                    Return derived.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

        ''' <summary>
        ''' The inverse of ConvertPresentationValueToBaseValue, also tied to the currently active
        ''' unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Uses the same three cases as the base-value conversion, with ConvertInternalToDisplayed
        ''' applied instead.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim physUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If physUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                Dim derived As DerivedUnit = TryCast(physUnit, DerivedUnit)
                If derived IsNot Nothing Then
                    Return derived.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

#End Region

        ''' <summary>
        ''' Namen der aktiven Präsentation der Größe abfragen.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                ' Returns the name stored in the settings. It follows the settings object, so a
                ' DeepCopyInPlace from another instance changes it.
                Return _presentationSettings.Name
            End Get
        End Property

#Region "Method ToString with parameter"

        ''' <summary>
        ''' string representation of phys.quantity with the given formats
        ''' </summary>
        ''' <param name="format">format of the value-part of the string</param>
        ''' <returns>formated string representation of phys.quantity</returns>
        Public Overloads Function ToString(format As String) As String

            ' Formats only the number in the active unit, with no unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)

        End Function

#End Region

#Region "operator +, - to a PhysicalQuantityOfFloatBaseValue"

        ''' <summary>
        ''' A _readonly operand still gives a writable result, built by the writable class's copy
        ''' constructor.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
        As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

            Dim _Result As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(a)
            ' Adds the raw base values. For example, 70 plus 2 gives 72 in the base unit.
            _Result._value += b._value

            Return _Result

        End Operator

        ''' <summary>
        ''' Subtracts the bonus the same way and leaves a unchanged.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
        As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

            Dim _Result As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(a)
            _Result._value -= b._value

            Return _Result

        End Operator

#End Region

#Region "IDeepClone, IDeepCopy"

        ''' <summary>
        ''' creating a deep-copy of me
        ''' </summary>
        ''' <returns>the copy of me</returns>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

            If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly) Then Throw New Exception("wrong DeepCopy called")
            ' The copy is of the writable class, so its value can be changed, unlike this
            ' instance.
            Return New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter(Me)

        End Function

        ''' <summary>
        ''' copy my content
        ''' </summary>
        ''' <param name="target">the copy</param>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter)

            ' A target of Nothing is ignored, and nothing is copied.
            If target Is Nothing Then Return
            ' The minimum, maximum and increment are part of this in-place copy as well.
            target._value = Me._value   'kann allerdings nicht Basisklasse aufrufen, da die sich selbst schon neu erstellt hätte. Wenn ich etwas neues an eine Klasse dranhänge, darf ich den Kopiervorgang nicht an die Basisklasse delegieren.
            ' Copies the settings into the target's existing settings object instead of replacing
            ' it.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Implements IDeepCloneAndDeepCopy.DeepCopyInPlace for callers that only have an Object.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' The Object is passed to the typed overload, so it has to be an instance of the
            ' writable presentation class.
            DeepCopyInPlace(target)
        End Sub

#End Region

    End Class

End Namespace

#End Region
