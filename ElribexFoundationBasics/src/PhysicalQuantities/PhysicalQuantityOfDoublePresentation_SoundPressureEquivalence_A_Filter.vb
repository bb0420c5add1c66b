' Two classes keep a value of the SoundPressureEquivalence_A_Filter quantity together with a
' minimum, a maximum and a step, all stored in the base unit, and convert them to and from the
' active presentation unit on every read or write. Each instance owns a
' PresentationSettingsOfDouble object holding active unit, name and number format, which is
' deep-copied whenever an instance is built from another one. A shared unit dictionary, filled
' once per class by its shared constructor, limits which units PresentationUnit accepts and
' supplies the symbol that ToString appends. The read-only class refuses writes to
' PresentationValue, routes its conversions through private helpers, and both its DeepCopy and
' DeepCopyInPlace produce or fill the writable class.
Namespace PhysicalQuantities
    ''' <summary>
    ''' Writable variant: value, minimum, maximum and increment can be set either in the base unit
    ''' directly or in the active presentation unit, whose numbers are converted to the base unit
    ''' before they are stored.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
        Implements IDeepCopyPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter

#Region "Presentation related Properties for writing"
        ''' <summary>
        ''' Only keys of the shared PresentationUnits dictionary are accepted; any other unit raises
        ''' ArgumentException and leaves the active unit unchanged, which keeps the symbol lookup in
        ''' ToString from missing when the unit is chosen through this property.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If Me.PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property


        ''' <summary>
        ''' Returns the instance's own settings object, not a copy, so changes made through it act
        ''' on this quantity immediately and do not pass through the unit check of PresentationUnit.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property


        ''' <summary>
        ''' Liste der möglichen Einheiten die für diesen Physikalischen Wert zur Verfügung stehen.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                ' The dictionary is a shared field filled by the shared constructor, so every
                ' instance of this class returns the same collection.
                Return _presentationUnits
            End Get
        End Property


        ''' <summary>
        ''' Wert in aktueller Einheit
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                ' Reads through Value(u), so the same conversion rules and exceptions apply; with
                ' the base unit active the stored number is returned as is.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property


        ''' <summary>
        ''' StringFormat für die Präsentation. Dieses wird aus PresentationSettings gelesen und geschrieben
        ''' </summary>
        Public Property PresentationFormat As String
            Get
                ' Format string handed to Double.ToString by ToString(); the constructors start it
                ' as "######0.##", which prints at most two decimals and no trailing zeros, e.g.
                ' 3.14159 gives "3.14" and 7 gives "7".
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property


        ''' <summary>
        ''' Minimalwert in der Präsentationseinheit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                ' Base unit and DefaultAndBase both mean the stored number needs no conversion;
                ' otherwise the unit is resolved, must belong to this quantity (else
                ' InvalidCastException) and is cast with CType to DerivedUnit, which throws if it
                ' is not a derived unit. Example: with the base unit active and the default
                ' minimum, -Infinity comes back unchanged.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Same dispatch as the getter in reverse: a number given in a derived unit is
                ' converted to the base unit before storing, so the field holds base-unit numbers
                ' regardless of which unit was active at write time.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Maximalwert in der Präsentationseinheit.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                ' Mirrors PresentationMinValue for the upper bound; the default +Infinity passes
                ' through unchanged while the base unit is active.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' A maximum written in a derived unit is stored after ConvertDisplayedToInternal;
                ' a unit of another quantity raises InvalidCastException and nothing is stored.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Schrittweite (z.B. als Mausradschritte in Winforms) in der Präsentationseinheit.
        ''' Beispiel für mv.PresentationUnit = Pa  mv.PresentationIncrement = 0.01 Anstieg um 0.01 Pa
        ''' Beispiel für mv.PresentationUnit = KPa mv.PresentationIncrement = 0.01 Anstieg um 0.01 Kpa
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                ' The step is converted with the same ConvertInternalToDisplayed call as the value
                ' itself, so the step shown in a derived unit is whatever that conversion yields
                ' for the stored base-unit step (1 by default).
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' A step entered in the active unit is turned into a base-unit step, matching how
                ' PresentationValue is stored.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Wert in Basiseinheit
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.MinValueInBaseUnit
            Get
                ' Unlike the Presentation* properties, these three accessors read and write the
                ' raw base-unit fields without any unit lookup, which is why the copy constructor
                ' and DeepCopyInPlace use them.
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Overrides"
        ''' <summary>
        ''' Joins PresentationValue formatted with PresentationFormat, a space and the unit symbol
        ''' from the shared dictionary; e.g. 3.14159 in the base unit with the default format yields
        ''' "3.14" followed by the base unit symbol. An active unit missing from the dictionary
        ''' makes the lookup throw KeyNotFoundException.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol
        End Function
#End Region

#Region "New"

        ''' <summary>
        ''' Runs once before the type is first used and fills the shared unit dictionary from the
        ''' unit system; PresentationUnit and ToString both depend on it.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Copy constructor: the base part receives the value through the base read-only interface,
        ''' the settings are deep-copied so the two instances do not share active unit or format,
        ''' and the bounds are taken in the base unit, so no conversion takes place.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        ''' <summary>
        ''' All numeric arguments are base-unit numbers, and the defaults give an unbounded range
        ''' from -Infinity to +Infinity with a step of 1. The settings start with the base unit
        ''' active, the given name and format "######0.##"; e.g. New("Level", 3.14159) holds 3.14159
        ''' and prints as "3.14" plus the base unit symbol.
        ''' </summary>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the previous constructor, except that the value is taken from an existing
        ''' quantity through the base constructor; bounds and step remain base-unit numbers.
        ''' </summary>
        Public Sub New(
            ByVal iname As String,
            ByVal invalue As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly,
            Optional ByVal minValue As Double = Double.NegativeInfinity,
            Optional ByVal maxValue As Double = Double.PositiveInfinity,
            Optional ByVal increment As Double = 1
        )
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region


#Region "Presentation related Properties for reading"

        ''' <summary>
        ''' The name lives in the settings object, so an instance built by the copy constructor
        ''' carries the source's name.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the given format string; unlike
        ''' ToString() no unit symbol is appended and PresentationFormat is not used.
        ''' </summary>
        Public Overloads Function ToString(ByVal format As String) As String
            Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region


#Region "Weerkorrekturen für IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter"
        ''' <summary>
        ''' Wert in Basiseinheit
        ''' </summary>
        Public Overloads Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.Value
            Get
                ' Implements the interface's base-unit Value directly on the _value field, with no
                ' unit lookup.
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property


        ''' <summary>
        ''' Wert in gewünschter Einheit
        ''' </summary>
        Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.Value

            Get
                ' Conversion used by PresentationValue and ToString: base unit or DefaultAndBase
                ' return _value itself, another unit of this quantity goes through
                ' DerivedUnit.ConvertInternalToDisplayed, and a unit of a different quantity
                ' raises NotImplementedException here, whereas the bound properties raise
                ' InvalidCastException.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(value As Double)
                ' The setter reverses the getter: ConvertDisplayedToInternal turns a number given
                ' in unit u into the base-unit number kept in _value.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property


#End Region

#Region "Cloning"
        ''' <summary>
        ''' Returns a clone of this PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter.
        ''' </summary>
        ''' <returns>Clone of this PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter.</returns>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' The copy is built by the copy constructor through the read-only presentation
            ' interface, so the settings are deep-copied and the bounds copied in the base unit.
            Dim target As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter(CType(Me, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly))
            Return target
        End Function

        ''' <summary>
        ''' Copies all member properties to the target PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter.
        ''' </summary>
        ''' <param name="target">Target PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter</param>
        ''' <remarks>Every member property will be copied 1:1 but new instance of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter member object will be generated. 
        ''' If target is nothing, then no copy will be generated.</remarks>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter)
            If Not target Is Nothing Then
                ' The base class copies its own part before the presentation members are written
                ' into the target.
                MyBase.DeepCopyInPlace(target)

                ' This writes into the target's existing settings object, so
                ' target._presentationSettings must not be Nothing. Min, max and increment are
                ' copied in the base unit.
                Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target.MinValueInBaseUnit = Me._minValueInBaseUnit
                target.MaxValueInBaseUnit = Me._maxValueInBaseUnit
                target.IncrementInBaseUnit = Me._incrementInBaseUnit

            End If
        End Sub
#End Region
    End Class


#Region "PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly"
    ''' <summary>
    ''' Read-only variant: PresentationValue cannot be written, while the active unit, format,
    ''' bounds and step still can be; every unit conversion passes through the private Convert*
    ''' helpers.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Implements IDeepCopyPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly

#Region "Presentation related Properties for writing"
        ''' <summary>
        ''' Aktuelle Präsentationseinheit.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Same check as in the writable class: only keys of this class's shared dictionary
                ' are accepted, otherwise ArgumentException.
                If Me.PresentationUnits.ContainsKey(value) Then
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


        ''' <summary>
        ''' Liste der möglichen Einheiten die für diesen Physikalischen Wert zur Verfügung stehen.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property


        ''' <summary>
        ''' Wert in aktueller Einheit
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing the value through this property always fails with MemberAccessException,
                ' even though format, bounds and step remain writable.
                Throw New MemberAccessException
            End Set
        End Property


        ''' <summary>
        ''' StringFormat für die Präsentation. Dieses wird aus PresentationSettings gelesen und geschrieben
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
        ''' Minimalwert in der Präsentationseinheit.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
                ' Unlike the writable class there is no shortcut for the base unit or
                ' DefaultAndBase: the active unit is always resolved through
                ' PhysicalUnit.GetInstance, and a unit that is not a DerivedUnit passes the number
                ' through unchanged.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The number is read as being in the active unit and stored after conversion to
                ' the base unit.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Maximalwert in der Präsentationseinheit.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                ' Same conversion as the minimum, applied to the stored upper bound.
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Schrittweite (z.B. als Mausradschritte in Winforms) in der Präsentationseinheit.
        ''' Beispiel für mv.PresentationUnit = Pa  mv.PresentationIncrement = 0.01 Anstieg um 0.01 Pa
        ''' Beispiel für mv.PresentationUnit = KPa mv.PresentationIncrement = 0.01 Anstieg um 0.01 Kpa
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                ' The step is converted like any other value of the quantity, using the active
                ' unit.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Wert in Basiseinheit
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.MinValueInBaseUnit
            Get
                ' Raw base-unit accessors used by the copy constructors of both classes and by
                ' DeepCopyInPlace; no conversion happens here.
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Overrides"
        ''' <summary>
        ''' Same output as the writable class: formatted presentation value, a space, and the symbol
        ''' of the active unit from the shared dictionary.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol
        End Function
#End Region

#Region "New"

        ''' <summary>
        ''' Fills this class's shared unit dictionary once, before first use.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Accepts any object of the read-only presentation interface, the writable class included;
        ''' the settings are deep-copied so the two objects do not share them.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        Public Sub New(
            ByVal name As String,
            ByVal valueInBaseUnit As Double,
            Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
            Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
            Optional ByVal incrementInBaseUnit As Double = 1
        )
            ' Value, bounds and step arguments are base-unit numbers; the defaults give an
            ' unbounded range with a step of 1, and the settings start with the base unit active
            ' and format "######0.##".
            MyBase.New(valueInBaseUnit)
            'Die minValue, ... muessen NACH dem .New() gesetzt werden, da sie eventuell von der PresentationUnit und Value in der Base 'Pressure Einheit abhaengen
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub


        Public Sub New(
            ByVal name As String,
            ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly,
            Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
            Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
            Optional ByVal incrementInBaseUnit As Double = 1
        )
            ' As above, but the value is taken from an existing quantity via the base constructor.
            MyBase.New(valueInBaseUnit)
            'Die minValue, ... muessen NACH dem .New() gesetzt werden, da sie eventuell von der PresentationUnit und Value in der Base 'Pressure Einheit abhaengen
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub


        Public Sub New(
            ByVal presentationSettings As PresentationSettingsOfDouble,
            ByVal valueInPresentationUnit As Double,
            Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
            Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
            Optional ByVal incrementInPresentationUnit As Double = 1
        )
            ' The value must be converted before MyBase.New, where Me cannot yet be used, so the
            ' shared overload is called with the unit taken from the given settings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                ' Settings are copied first because the instance overload used for min, max and
                ' step reads the active unit from _presentationSettings; copying also keeps the
                ' caller's settings object separate from this instance.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub
#End Region

#Region "Konvertierungsfunktionen für Property PresentationValue"
        ''' <summary>
        ''' Instance overloads apply this object's active unit; the shared overloads take the unit
        ''' explicitly so constructors can use them before Me exists.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
        End Function


        ''' <summary>
        ''' Resolves the unit, rejects units of another quantity with InvalidCastException, converts
        ''' with DerivedUnit.ConvertDisplayedToInternal when the unit is derived, and otherwise
        ''' treats the number as already in the base unit.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
            Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                Dim du As Units.DerivedUnit = TryCast(pu, Units.DerivedUnit)
                If Not du Is Nothing Then
                    Return du.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' Opposite direction: a base-unit number is converted into the given unit, with the same
        ''' quantity check and the same pass-through for units that are not a DerivedUnit.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
            Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                Dim du As Units.DerivedUnit = TryCast(pu, Units.DerivedUnit)
                If Not du Is Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function
#End Region

#Region "Presentation related Properties for reading"

        Public ReadOnly Property Name As String
            Get
                ' The name is read from the settings object and has no setter here; it is fixed
                ' when the settings are created or copied.
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(ByVal format As String) As String
            ' Only the number in the active unit is formatted, read through the inherited
            ' Value(u); no unit symbol is appended.
            Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Cloning"
        ''' <summary>
        ''' Returns a clone of this PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.
        ''' </summary>
        ''' <returns>Clone of this PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.</returns>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' The copy is always the writable class, built by its copy constructor from this
            ' object's read-only interface, so a read-only quantity can be turned into an editable
            ' one.
            Dim target As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter(CType(Me, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly))
            Return target
        End Function

        ''' <summary>
        ''' Copies all member properties to the target PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter.
        ''' </summary>
        ''' <param name="target">Target PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter</param>
        ''' <remarks>Every member property will be copied 1:1 but new instance of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter member object will be generated. 
        ''' If target is nothing, then no copy will be generated.</remarks>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter)
            If Not target Is Nothing Then
                ' The value, the settings, and min, max and increment in the base unit are copied.
                target._value = Me._value
                target.MinValueInBaseUnit = Me._minValueInBaseUnit
                target.MaxValueInBaseUnit = Me._maxValueInBaseUnit
                target.IncrementInBaseUnit = Me._incrementInBaseUnit
                ' Writes into the target's existing settings object, so
                ' target._presentationSettings must not be Nothing.
                Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            ' CType to the writable class throws InvalidCastException for any other target type;
            ' Nothing converts to Nothing and is then ignored by DeepCopyInPlace.
            Dim ctarget As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter)
            Me.DeepCopyInPlace(ctarget)
        End Sub

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace1(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' The private interface implementation forwards to the protected method, so subclasses
            ' can reach the same copy logic without going through the interface.
            Call Me.IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub


#End Region
    End Class
#End Region


End Namespace
