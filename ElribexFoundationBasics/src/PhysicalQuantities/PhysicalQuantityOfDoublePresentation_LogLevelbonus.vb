' Holds a writable double value of the LogLevelbonus quantity, together with the data needed to
' show it: a name, an active display unit, a number format, and a minimum, maximum and increment.
' The value and the three limits are stored in the base unit. The Presentation* properties convert
' between the base unit and the active unit on every read and write, so changing the unit never
' changes what is stored. Each instance owns its own PresentationSettingsOfDouble. All instances
' share one dictionary of allowed units. Copies and the + and - operators go through the copy
' constructor, so a result carries the left operand's settings and limits.
Namespace PhysicalQuantities

    ''' <summary>
    ''' Physikalische Größe mit Präsentationseigenschaften: Einheit für Anzeige, Formatstring, Min-/Maxwerte, Increment 
    ''' Besteht aus: PhysicalQuantityOfDouble_LogLevelbonus und PresentationSettingsOfDouble
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_LogLevelbonus
        Inherits PhysicalQuantityOfDouble_LogLevelbonus
        Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly

#Region "Properties -   Presentation"

        ''' <summary>
        ''' The setter accepts only units that are keys of the shared dictionary and throws
        ''' ArgumentException for any other unit. The new unit then drives the conversion of
        ''' PresentationValue, the three limits and ToString. The settings object can also change
        ''' ActiveUnit directly, and that path skips this check.
        ''' </summary>
        Public Overloads Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Each instance owns this object, which holds the active unit, the format and the name.
        ''' PresentationSettings hands out this same instance rather than a copy, so edits made
        ''' through it change this quantity. Protected Friend lets DeepCopyInPlace write into
        ''' another instance's settings.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property


        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        Protected Shared ReadOnly _presentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        ''' <summary>
        ''' This shared constructor runs once, before the type is first used. It builds the unit
        ''' dictionary from the base class's unit system, and all instances then read that one
        ''' dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_LogLevelbonus_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' The value is converted through the unit-taking Value overload of the base class, using
        ''' the active unit. Only the base-unit number in _value is stored, so switching units
        ''' changes the figure shown, not the quantity.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationValue
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        Public Overloads Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get

            Set(value As String)

                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        ''' <summary>
        ''' The base unit and DefaultAndBase take the stored number unchanged. Any other unit is
        ''' looked up and must belong to LogLevelbonus, or InvalidCastException is thrown. The unit
        ''' is then cast to DerivedUnit, and that cast also throws if the unit is of another kind.
        ''' With the default minimum of negative infinity and the base unit active, the getter
        ''' returns negative infinity as is.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationMinValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else

                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)

                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        Return unit.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If

                End If
            End Get
            Set(value As Double)
                ' This mirrors the getter in reverse: a figure given in the active unit is
                ' converted to the base unit before it is stored. That keeps the limit correct
                ' after a later change of unit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)

                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        _minValueInBaseUnit = unit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same two branches as PresentationMinValue, applied to the upper limit. Nothing here
        ''' compares the maximum with the minimum or with the current value.
        ''' </summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationMaxValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit

                Else

                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        Return unit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else

                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        _maxValueInBaseUnit = unit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' The increment goes through the same ConvertInternalToDisplayed and
        ''' ConvertDisplayedToInternal calls as the absolute limits. There is no separate conversion
        ''' for a step size. The default increment of 1 is a base-unit figure.
        ''' </summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.PresentationIncrement
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit

                Else
                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)

                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        Return unit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value

                Else

                    Dim p As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)

                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        Dim unit As Units.DerivedUnit = DirectCast(p, Units.DerivedUnit)
                        _incrementInBaseUnit = unit.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the stored limit without any conversion. The copy constructors read the
        ''' source's limits through these base-unit accessors.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property


        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Joins the presentation value, formatted with the active format, a space and the unit's
        ''' symbol. With the default format "######0.##", a value of 3.14159 shows as "3.14", using
        ''' the current culture's decimal sign. If the active unit is missing from the dictionary,
        ''' the lookup throws.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus.ToString
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructors"

        ''' <summary>
        ''' The base constructor copies the value. The settings are deep-copied, so a later unit or
        ''' format change on either object does not reach the other. The limits are copied as
        ''' base-unit numbers, with no conversion.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly)
            MyBase.New(sourceObject)

            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers passed in are taken as base-unit figures. The settings start with the base
        ''' unit active, the given name and the format "######0.##". Without arguments the limits
        ''' are negative and positive infinity, and the increment is 1.
        ''' </summary>
        Public Sub New(iname As String,
                       Optional ByVal invalue As Double = 0,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment

        End Sub

        ''' <summary>
        ''' Same defaults as the constructor above, but the starting value comes from another
        ''' quantity through the base class constructor.
        ''' </summary>
        Public Sub New(iname As String,
                       invalue As PhysicalQuantityOfDouble_LogLevelbonus_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment

        End Sub

#End Region

#Region "Implementation of IPhysicalQuantityOfDouble_LogLevelbonus_readonly (name, value, valueFormat)"

        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Returns only the number in the active unit, formatted with the caller's format string
        ''' instead of the stored one, and without a unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.ToString
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Copies a, including its name, unit, format and limits, then adds b's base-unit value.
        ''' Neither operand is changed. For example, a._value 2 and b._value 3 give a new object
        ''' with _value 5. The result is not checked against the limits.
        ''' </summary>
        Public Shadows Shared Operator +(a As PhysicalQuantityOfDoublePresentation_LogLevelbonus, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevelbonus
            Dim tmp As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(DirectCast(a, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly))
            tmp._value += b._value
            Return tmp
        End Operator

        ''' <summary>
        ''' Works like +, but subtracts b's base-unit value from the copy of a. For example, 2 minus
        ''' 3 stores -1.
        ''' </summary>
        Public Shadows Shared Operator -(a As PhysicalQuantityOfDoublePresentation_LogLevelbonus, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevelbonus
            Dim tmp As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(DirectCast(a, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly))
            tmp._value -= b._value
            Return tmp
        End Operator

        ''' <summary>
        ''' The parameterless overload reads and writes the raw base-unit value. The unit-taking
        ''' overload from the base class stays available. The setter does not check against the
        ''' minimum or maximum.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Builds the copy through the copy constructor, so the settings are deep-copied and the
        ''' limits carried over.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevelbonus Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_LogLevelbonus Then
                Throw (New Exception("wrong DeepCopy called"))
            End If
            Dim target As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(Me)
            Return target
        End Function

        ''' <summary>
        ''' A target of Nothing is ignored. The base class copies its own state first. The settings
        ''' are then copied into the target's existing settings object instead of replacing it, so
        ''' references to that object that are held elsewhere stay valid. The limits follow last.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_LogLevelbonus) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus).DeepCopyInPlace
            If target Is Nothing Then Exit Sub
            MyBase.DeepCopyInPlace(target)
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub
    End Class

End Namespace
