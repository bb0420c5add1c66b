' Holds a writable C-filtered sound energy quantity, stored by the inherited class in its base
' unit. It adds a settings object for active unit, display format and name, and minimum, maximum
' and increment limits kept in base units. The Value(unit) overload defined here converts between
' the base unit and any unit of this quantity, and PresentationValue routes through it, so reads
' and writes in the active unit both end up as base-unit storage. The Presentation* limit
' properties repeat the same conversion inline against the unit active at access time. Copies are
' made either by the constructor taking a read-only presentation source or by DeepCopyInPlace into
' an existing instance.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergy_C_Filter
        Implements IEnhancedPhysicalQuantity, IPhysicalQuantity
        ''' <summary>
        ''' Default presentation unit, initialized with BaseUnit
        ''' </summary>
        ''' <value>The presentation unit.</value>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit is held by the settings object, so changing it there or here
                ' changes what every Presentation* member converts to.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only keys of the shared _presentationUnits dictionary are accepted; any other
                ' unit throws ArgumentException and the active unit stays as it was.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the stored settings object that holds the name, unit and format used
                ' throughout the class.
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Dictionary of PhysicalUnits containing the units allowed for this PhysicalQuantity  
        ''' </summary>
        ''' <value>The presentation units.</value>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' The dictionary is shared across all instances, so every object offers the same
                ' unit set.
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Value in PresentationUnit
        ''' </summary>
        ''' <value>The presentation value.</value>
        Public Overloads Property PresentationValue As Double
            Get
                ' Goes through this class's Value(unit) overload, which returns the stored value
                ' unchanged for the base unit and converts it for derived units.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing converts from the active unit back to the base unit before storage; a
                ' unit of another quantity throws NotImplementedException.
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
        ''' The minimum allowed value in _presentationSettings.ActiveUnit.
        ''' Internally stored with _minValueInBaseUnit. 
        ''' </summary>
        ''' <value>The minium value in ActiveUnit</value>
        Public Property PresentationMinValue As Double
            Get
                ' Or evaluates both comparisons; when either the type's base unit or
                ' DefaultAndBase is active, the stored base-unit limit is returned with no unit
                ' lookup.
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    ' Other units are resolved through GetInstance. DirectCast throws
                    ' InvalidCastException for a unit of this quantity that is not a DerivedUnit,
                    ' and a unit of any other quantity also throws InvalidCastException.
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        Return u.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' The setter mirrors the getter: with the base unit active the value is stored as
                ' given; otherwise it is converted from the active unit with
                ' ConvertDisplayedToInternal, so the stored limit stays meaningful after later
                ' unit changes.
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        _minValueInBaseUnit = u.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The maximum allowed value in _PresentationSettings.ActiveunitS
        ''' internally stored with MaxValueInBaseUnit
        ''' </summary>
        ''' <value>The maximum value in ActiveUnit.</value>
        Public Property PresentationMaxValue As Double
            Get
                ' Uses the same branching as PresentationMinValue, applied to the maximum; for
                ' example, with DefaultAndBase active, setting 80 stores 80 and reading returns
                ' 80.
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        Return u.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        _maxValueInBaseUnit = u.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The increment value in _PresentationSettings.ActiveunitS
        ''' internally stored with Increment
        ''' </summary>
        ''' <value>The increment value in _PresentationSettings.ActiveunitS</value>
        Public Property PresentationIncrement As Double
            Get
                ' The increment goes through the same displayed/internal mapping as the absolute
                ' limits.
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        Return u.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or
                    PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u = DirectCast(unit, DerivedUnit)
                        _incrementInBaseUnit = u.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' These are raw base-unit accessors without conversion; the setters do not compare minimum
        ''' against maximum or the value against either bound.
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
        ''' Formats the presentation value with PresentationFormat, then appends a space and the
        ''' active unit's symbol; with the default "######0.##", 12.3456 prints as "12.35" followed
        ''' by the symbol. An active unit missing from the dictionary makes the lookup throw
        ''' KeyNotFoundException.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " &
                Me.PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Shadows hides the inherited member of this name; the dictionary comes from
        ''' _unitsystem.GetDictionary once when the type initializes and is shared by every
        ''' instance. The field is not ReadOnly, so assigning it replaces the unit set for all
        ''' instances at once.
        ''' </summary>
        Protected Shared Shadows _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary


        ''' <summary>
        ''' This is the copy constructor. The value goes to the base constructor through the plain
        ''' quantity interface, the settings come from DeepCopy of the source's settings, and the
        ''' limits are read in base units so they need no conversion.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly)
            MyBase.new(CType(sourceObject, IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy

            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Value and limits are in base units; omitted arguments give a value of 0, an open range
        ''' from negative to positive infinity and an increment of 1.
        ''' </summary>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0,
                  Optional ByVal minValue As Double = Double.NegativeInfinity,
                  Optional ByVal maxValue As Double = Double.PositiveInfinity,
                  Optional ByVal increment As Double = 1)
            MyBase.new(invalue)

            ' New settings start with the base unit active, which matches the base-unit limits
            ' just passed; the format shows at least one integer digit and at most two decimals.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum,
                                                    iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Works like the numeric constructor, except the value is taken from a read-only quantity
        ''' object by the base constructor.
        ''' </summary>
        Public Sub New(ByVal iname As String, ByVal invalue As _
                       PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly,
                  Optional ByVal minValue As Double = Double.NegativeInfinity,
                  Optional ByVal maxValue As Double = Double.PositiveInfinity,
                  Optional ByVal increment As Double = 1)
            MyBase.new(invalue)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum,
                                                    iname, "######0.##")

            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' The name belongs to the settings, so it follows them through copies and DeepCopyInPlace.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IEnhancedPhysicalQuantity.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit with the caller's format, without a unit
        ''' symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IEnhancedPhysicalQuantity.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Implements the interface's unit-less Value by passing straight to the inherited value,
        ''' which is held in the base unit.
        ''' </summary>
        Public Overloads Property Value As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return MyBase.Value
            End Get
            Set(Value As Double)
                MyBase.Value = Value
            End Set
        End Property
        Public Overloads Property Value(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                ' The type's base unit and DefaultAndBase both address the stored number directly.
                ' Every other unit must belong to SoundEnergy_C_Filter and be a DerivedUnit;
                ' otherwise NotImplementedException is thrown, or InvalidCastException from
                ' DirectCast.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return MyBase.Value
                Else
                    Dim unit As PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u1 = DirectCast(unit, DerivedUnit)
                        Return u1.ConvertInternalToDisplayed(MyBase.Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                ' Writing in a derived unit converts with ConvertDisplayedToInternal before
                ' storing, so the base value remains the only stored state and all later reads
                ' convert from it.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    MyBase.Value = Value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                        Dim u1 = DirectCast(unit, DerivedUnit)
                        MyBase.Value = u1.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance from this one through the single-argument constructor, so settings
        ''' and limits are taken over just as that constructor does.
        ''' </summary>
        Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter Then Throw New Exception("wrong DeepCopy called")
            Dim target As New PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter(Me)

            Return target
        End Function
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter)
            ' A Nothing target is skipped without error, leaving nothing changed.
            If target IsNot Nothing Then
                ' The base class copies the value. The settings are then copied into the target's
                ' existing settings object, followed by min, max and increment.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class


End Namespace
