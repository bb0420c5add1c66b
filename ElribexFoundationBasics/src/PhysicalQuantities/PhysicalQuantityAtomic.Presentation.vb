' Two unit-aware quantity classes, one for frequency and one for area, add presentation state to
' their base quantity types. That state is a settings object (active display unit, name and number
' format) plus minimum, maximum and increment limits. The value and the limits are always stored
' in the base unit, and each read or write through a Presentation property converts between the
' active unit and the base unit on the spot, so changing the active unit never changes stored
' data. The unit dictionary is shared per class and checks unit changes, and ToString joins the
' converted, formatted value with the unit symbol. Copy constructors, DeepCopy and DeepCopyInPlace
' duplicate the settings object so that two quantities never share it.
Namespace PhysicalQuantities

    ''' <summary>
    ''' Frequency quantity with presentation data; PresentationValue cannot be written here, and the
    ''' + and - operators return a new mutable frequency object built from the left operand.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Frequency_readonly
        Inherits PhysicalQuantityOfDouble_Frequency_readonly
        Implements IDeepCloneAndDeepCopy

        'PresentationUnity Dictionary muss für alle Objekte des Typs gleich sein 
        Protected Shared ReadOnly _presentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' Owned per instance, since constructors deep-copy incoming settings; all presentation
        ''' members read the active unit and format from here, so it must be set before any
        ''' conversion that uses the instance overloads.
        ''' </summary>
        Protected _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' Only keys of the shared unit dictionary are accepted; any other unit raises
        ''' ArgumentException and leaves the settings unchanged. Changing the unit reinterprets
        ''' nothing stored, because the value and limits stay in base units.
        ''' </summary>
        Public Property PresentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                'Check
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the instance's own settings object rather than a copy, so changes made through
        ''' it take effect on this quantity directly.
        ''' </summary>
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

        'The value represented in presentation unit.
        Public Property PresentationValue() As Double
            Get
                ' Reads through the base class's default indexed property with the active unit, so
                ' the result is the stored base value converted for display.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Any write raises MemberAccessException, so the value can only be changed through
                ' other members.
                Throw New MemberAccessException 'Der Presentation-Value ist nur publik LESBAR!!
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
                ' Converts the stored limit on every read; for a frequency unit that is not a
                ' DerivedUnit the number passes through unchanged, so a stored minimum of 10 reads
                ' as 10.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' Converted with the unit active at the time of the write; switching the unit
                ' afterwards changes how the stored limit is shown, not the limit itself.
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
        ''' These accessors read and write the stored base-unit limits directly, with no conversion
        ''' and no check between min, max and increment.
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
        ''' Format and symbol come from the settings: with format ######0.## a presentation value of
        ''' 3.14159 prints as 3.14 and 1234.5 as 1234.5, followed by a space and the symbol. The
        ''' active unit must be a key of the shared dictionary, or the lookup throws
        ''' KeyNotFoundException.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Copy constructor: the value comes from the base copy, the settings are deep-copied so
        ''' the new object owns them, and the limits are copied as plain base-unit numbers.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Frequency_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value and limits are taken as base-unit numbers without conversion; the settings
        ''' start with the base unit active and the default format. The defaults give a range from
        ''' minus to plus infinity and an increment of 1.0.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Same as the numeric overload, but the value comes from another frequency quantity
        ''' through the base constructor.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Frequency_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInPresentationUnit As Double = 1.0)
            ' The base constructor must run first, so the value is converted with the shared
            ' overload from the argument's active unit, before this instance has any settings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            'Manche Parameter sind Refence Typen, drum Clone:
            If presentationSettings IsNot Nothing Then
                ' Settings must be stored before the limits are converted, because the instance
                ' conversion reads the active unit from them.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Instance shortcut that converts with the current active unit; valid only once
        ''' _presentationSettings is set.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' A frequency DerivedUnit converts the displayed value to the internal one, any other
        ''' frequency unit passes the value through unchanged, and a unit of another quantity raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                Dim combu As Units.DerivedUnit = TryCast(u, Units.DerivedUnit)
                If combu IsNot Nothing Then
                    Return combu.ConvertDisplayedToInternal(presentationValue)
                End If
                Return presentationValue
            End If
            Throw New InvalidCastException
        End Function

        ''' <summary>
        ''' Inverse of ConvertPresentationValueToBaseValue; used by the Presentation limit getters.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Mirrors the forward conversion with ConvertInternalToDisplayed, so both directions agree
        ''' on which units pass through unchanged and which are rejected.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                Dim combu As Units.DerivedUnit = TryCast(u, Units.DerivedUnit)
                If combu IsNot Nothing Then
                    Return combu.ConvertInternalToDisplayed(baseValue)
                End If
                Return baseValue
            End If
            Throw New InvalidCastException
        End Function

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike the parameterless override, this formats only the converted number with the given
        ''' format and appends no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Builds a new mutable copy of a, so a and its settings stay untouched, then adds b's
        ''' stored value. Both are base-unit numbers, so a=50 and b=10 give 60, shown with a's
        ''' settings and limits.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Frequency_readonly, b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDoublePresentation_Frequency
            Dim temp As New PhysicalQuantityOfDoublePresentation_Frequency(a)
            temp._value += b._value
            Return temp
        End Operator

        ''' <summary>
        ''' Same as +, but subtracting: a=50 and b=10 give 40. The result is not clamped to its min
        ''' or max.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Frequency_readonly, b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDoublePresentation_Frequency
            Dim temp As New PhysicalQuantityOfDoublePresentation_Frequency(a)
            temp._value -= b._value
            Return temp
        End Operator

        ''' <summary>
        ''' Returns a new mutable quantity made by the copy constructor, so the copy owns separate
        ''' settings.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Frequency
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Frequency_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim temp As New PhysicalQuantityOfDoublePresentation_Frequency(Me)
            Return temp
        End Function

        ''' <summary>
        ''' Copies into an existing object instead of allocating, and a Nothing target is ignored.
        ''' The target's settings object must already exist, because the settings are copied into it
        ''' rather than replaced.
        ''' </summary>
        Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Frequency)
            If target Is Nothing Then Exit Sub
            ' The value, the presentation settings, min, max and increment are copied.
            target._value = _value
#If Not NoPresentation Then
            ' When the NoPresentation compilation constant is defined, this block is compiled out
            ' and only the value is copied.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
#End If
        End Sub


        ''' <summary>
        ''' Interface entry point: the Object target is converted implicitly, which throws
        ''' InvalidCastException for a target of another type; Nothing passes through and
        ''' DeepCopyInPlace ignores it.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim atarget As PhysicalQuantityOfDoublePresentation_Frequency = target
            DeepCopyInPlace(atarget)
        End Sub
    End Class


    ''' <summary>
    ''' Mutable area quantity with presentation data. Unlike the frequency class, it converts inline
    ''' in each property, takes a shortcut for the base unit and DefaultAndBase, and allows
    ''' PresentationValue to be written. When NoPresentation is defined, the whole body is compiled
    ''' out and only inherited members remain.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Area
        Inherits PhysicalQuantityOfDouble_Area
#If Not NoPresentation Then
        'PresentationUnity Dictionary muss für alle Objekte des Typs gleich sein 
        Protected Shared ReadOnly _presentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' Accessible within the assembly and to subclasses; DeepCopyInPlace copies into the
        ''' target's instance of this object.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' Same dictionary check as the frequency class: a unit not in the shared dictionary raises
        ''' ArgumentException.
        ''' </summary>
        Public Property PresentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                'Check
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

        Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        'The value represented in presentation unit.
        Public Property PresentationValue() As Double
            Get
                ' Converts through Value(unit) below, so the base unit and DefaultAndBase return
                ' the stored number directly.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing converts back to base units; with the base unit active, setting 25
                ' stores 25.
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
                ' Shortcut: the base unit or DefaultAndBase returns the stored limit without a
                ' lookup. Otherwise the unit must be an area unit. The assignment to DerivedUnit
                ' is an implicit cast that throws InvalidCastException if the unit is not derived,
                ' and a non-area unit throws the same exception explicitly.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then Return _minValueInBaseUnit

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    Return combu.ConvertInternalToDisplayed(_minValueInBaseUnit)
                End If
                Throw New InvalidCastException
            End Get
            Set(value As Double)
                ' Same branching as the getter in reverse: the base unit stores the value as
                ' given, and area units convert with ConvertDisplayedToInternal before storing.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                    Return
                End If

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    _minValueInBaseUnit = combu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same scheme as PresentationMinValue, applied to the stored maximum.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then Return _maxValueInBaseUnit

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    Return combu.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                End If
                Throw New InvalidCastException
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                    Return
                End If

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    _maxValueInBaseUnit = combu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same scheme again for the increment, which is stored in base units like the limits.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then Return _incrementInBaseUnit

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    Return combu.ConvertInternalToDisplayed(_incrementInBaseUnit)
                End If
                Throw New InvalidCastException
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                    Return
                End If

                Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                If u.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = u
                    _incrementInBaseUnit = combu.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Direct base-unit access without conversion; no relation between min, max and increment
        ''' is enforced.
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
        ''' As in the frequency class, the active unit must be a key of the shared dictionary for
        ''' the symbol lookup to succeed.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Copy constructor: the value comes from the base copy, the settings are deep-copied, and
        ''' the limits are copied as base-unit numbers.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Area_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value and limits are base-unit numbers taken as they are; the value defaults to 0
        ''' and the range to unbounded.
        ''' </summary>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Takes the value from another area quantity through the base constructor; the limits are
        ''' still plain base-unit numbers.
        ''' </summary>
        Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_Area_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1.0)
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
        ''' Formats only the number converted to the active unit, without the unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
        ''' <summary>
        ''' Preconditions: a und b have the same _internalUnit.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Area, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDoublePresentation_Area
            ' Copies a, then adds b's base-unit value, so 2.5 plus 1.5 gives 4.0 with a's
            ' settings; a itself is not modified.
            Dim temp As New PhysicalQuantityOfDoublePresentation_Area(a)
            temp._value += b._value
            Return temp
        End Operator

        ''' <summary>
        ''' Preconditions: a und b have the same _internalUnit.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Area, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDoublePresentation_Area
            Dim temp As New PhysicalQuantityOfDoublePresentation_Area(a)
            temp._value -= b._value
            Return temp
        End Operator

        ''' <summary>
        ''' Overloads hides the inherited Value and gives direct access to the stored base-unit
        ''' number, without range checks.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Overloads Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The base unit or DefaultAndBase returns the stored number, and area units
                ' convert through their DerivedUnit. Other quantities raise
                ' NotImplementedException, unlike the InvalidCastException thrown by the limit
                ' properties.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then Return _value

                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = unit
                    Return combu.ConvertInternalToDisplayed(_value)
                End If
                Throw New NotImplementedException
            End Get
            Set(Value As Double)
                ' The setter mirrors the getter and stores the converted base-unit number.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                    Return
                End If

                Dim unit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                    Dim combu As Units.DerivedUnit = unit
                    _value = combu.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Copies through the copy constructor, so the result owns its own settings.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Area
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Area Then Throw New Exception("wrong DeepCopy called")
            Dim temp As New PhysicalQuantityOfDoublePresentation_Area(Me)
            Return temp
        End Function

        Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Area)
            If target Is Nothing Then Exit Sub
            ' The value is copied by the base class, then the settings are copied into the
            ' target's existing settings object. Min, max and increment are copied as well.
            MyBase.DeepCopyInPlace(target)
#If Not NoPresentation Then
            ' Compiled out when NoPresentation is defined, in which case only the base class copy
            ' runs.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
#End If
        End Sub
#End If
    End Class

End Namespace
