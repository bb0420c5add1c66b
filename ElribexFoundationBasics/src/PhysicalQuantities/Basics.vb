' Wraps two sound-energy quantities with presentation state: a read-only C-filter type and a
' writable Z-filter type. Each holds a settings object with the active display unit, name and
' format, plus a minimum, maximum and increment stored in the base unit. The Presentation*
' properties convert between that base-unit storage and the active unit on every read and write,
' so changing PresentationUnit re-expresses the limits without altering the stored numbers. A
' conversion looks up the unit instance, requires it to belong to the class's own quantity, and
' converts through DerivedUnit. Copy constructors and DeepCopyInPlace duplicate the settings
' object instead of sharing it, and nothing in these classes checks the value against its limits.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
''' <summary>
''' Read-only view of a C-filter sound energy. The value cannot be written through
''' PresentationValue, but the unit, format and limits can still change. DeepCopy returns a
''' PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter rather than another instance of this
''' class.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly
    Inherits PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
    Implements IDeepCloneAndDeepCopy 'Required to avoid Liskov violation of DeepCopyInPlace parameter contravariance problem

    ''' <summary>
    ''' Shared by all instances and built once at type initialization. Its keys are the only units
    ''' PresentationUnit accepts, and ToString looks up the active unit's symbol here.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary()

    ''' <summary>
    ''' Limits and step are kept in the base unit so that switching the presentation unit never
    ''' changes them; the Presentation* properties convert on each access.
    ''' </summary>
    Private _minValueInBaseUnit As Double
    Private _maxValueInBaseUnit As Double
    Private _incrementInBaseUnit As Double

#Region "presentation only"

    ''' <summary>
    ''' Validation keeps the active unit a key of PresentationUnits, which ToString relies on. A
    ''' unit outside the shared dictionary raises ArgumentException and leaves the previous unit in
    ''' place.
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As UnitsEnum)
            If PresentationUnits.ContainsKey(value) Then _presentationSettings.ActiveUnit = value Else Throw New ArgumentException("Ungültige Einheit.")
        End Set
    End Property

    ''' <summary>
    ''' Returns the live settings object, not a copy, so changes made through it affect this
    ''' instance directly and bypass the unit check in PresentationUnit.
    ''' </summary>
    ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    Public ReadOnly Property PresentationUnits() As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Reads through the base type's default property using the active unit. Writing always throws
    ''' MemberAccessException, which keeps the value read-only on this type.
    ''' </summary>
    Public Property PresentationValue As Double
        Get
            Return Me(PresentationUnit)
        End Get
        Set(value As Double)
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
    ''' The constructors create or deep-copy this object rather than storing the caller's instance.
    ''' DeepCopyInPlace copies into the target's existing object, so copying never makes two
    ''' quantities share one settings instance.
    ''' </summary>
    Protected Friend _presentationSettings As PresentationSettingsOfDouble

    ''' <summary>
    ''' Converts the stored base-unit minimum into the active unit on each read and converts back on
    ''' write. A value you set is therefore read in whatever unit is active at that moment. With a
    ''' non-derived active unit, both directions return the number unchanged.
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

    ''' <summary>
    ''' The increment goes through the same displayed/internal conversion as the limits.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            Return Me.ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
        End Get
        Set(value As Double)
            _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Direct access without conversion. Use it when you already hold base-unit numbers, for
    ''' example to copy limits between quantities whose presentation units differ.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double
        'Set the min value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _minValueInBaseUnit
        End Get
        Set
            _minValueInBaseUnit = value
        End Set
    End Property

    Public Property MaxValueInBaseUnit As Double
        'Set the max value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _maxValueInBaseUnit
        End Get
        Set
            _maxValueInBaseUnit = value
        End Set
    End Property

    Public Property IncrementInBaseUnit As Double
        'the --- value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _incrementInBaseUnit
        End Get
        Set
            _incrementInBaseUnit = value
        End Set
    End Property


#End Region

#Region "from base class"

    ''' <summary>
    ''' With the default format "######0.##", a presentation value of 1234.567 gives "1234.57"
    ''' followed by a space and the unit symbol, and 0.004 gives "0". The active unit must be a key
    ''' of PresentationUnits, or the dictionary lookup throws.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

#End Region


#Region "shadows base class"

#Region "constructors"


    ''' <summary>
    ''' Copy constructor. The settings are deep-copied, so later unit or format changes on either
    ''' object do not affect the other. Limits arrive in base units, so no conversion is needed.
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly)
        MyBase.New(sourceObject)

        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()

        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Value, limits and step are all base-unit numbers. The presentation unit starts at the base
    ''' unit, so presentation and base values match until PresentationUnit is changed. The defaults
    ''' give an unbounded range with step 1.
    ''' </summary>
    Public Sub New(name As String, ByVal valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
        MyBase.New(valueInBaseUnit)

        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    ''' this conversion initialization does the initialization by the baseunit
    Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
        ' Takes the value from another quantity of the same kind through the base constructor. The
        ' limits stay plain base-unit numbers.
        MyBase.New(valueInBaseUnit)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub


    ''' <summary>
    ''' Every number here is in the given settings' active unit and is converted to base units
    ''' before storage. With a non-derived active unit, for example, value 2 and increment 1 are
    ''' stored as 2 and 1.
    ''' </summary>
    Public Sub New(presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
        ' The shared overload is needed here because the base constructor runs before
        ' _presentationSettings exists. The instance overload reads PresentationUnit, so it cannot
        ' be used yet.
        MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

        If presentationSettings Is Nothing = False Then
            ' Must run before the conversions below, because the instance conversion reads
            ' PresentationUnit, which reads this field.
            _presentationSettings = presentationSettings.DeepCopy()
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Converts from the currently active unit, so _presentationSettings must already be set.
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function


    ''' <summary>
    ''' The unit must belong to the C-filter sound energy quantity, or InvalidCastException is
    ''' thrown. Derived units convert through ConvertDisplayedToInternal; any other unit of this
    ''' quantity counts as the base unit, and the number comes back unchanged.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
        Dim pu = PhysicalUnit.GetInstance(presentationUnit)

        If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
            Dim du = TryCast(pu, DerivedUnit)
            If Not du Is Nothing Then
                Return du.ConvertDisplayedToInternal(presentationValue)
            Else
                Return presentationValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

    Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function

    ''' <summary>
    ''' Mirror of the conversion above. It turns a base-unit number into the given unit with the
    ''' same quantity check and the same pass-through for non-derived units.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
        Dim pu = PhysicalUnit.GetInstance(presentationUnit)
        If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
            Dim du = TryCast(pu, DerivedUnit)
            If Not du Is Nothing Then
                Return du.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

    ''' <summary>
    ''' The name lives in the settings, so the copy constructor and DeepCopyInPlace copy it along
    ''' with them.
    ''' </summary>
    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Unlike the parameterless ToString, no unit symbol is appended; only the value in the active
    ''' unit is formatted with the given format.
    ''' </summary>
    Public Overloads Function ToString(format As String) As String
        Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' Builds the result by passing this instance to the
    ''' PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter constructor, so the copy has a
    ''' different type from this object.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
        Dim nobj As New PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter(Me)
        Return nobj
    End Function

    ''' <summary>
    ''' The value, the presentation settings, min, max and increment reach the target. A target
    ''' of Nothing makes this a no-op.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter)
        If Not target Is Nothing Then
            ' Assigns the stored base-unit number directly, with no conversion and no limit check.
            target._value = _value
            ' Copies into the target's existing settings object rather than assigning a reference,
            ' so the target keeps its own instance. target._presentationSettings must therefore
            ' not be Nothing.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End If
    End Sub

    ''' <summary>
    ''' Typed entry point for the interface, which takes Object. DirectCast raises
    ''' InvalidCastException for any other type, while Nothing passes through and ends in the no-op
    ''' branch.
    ''' </summary>
    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim typedTarget As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter)
        DeepCopyInPlace(typedTarget)
    End Sub

#End Region



End Class


''' <summary>
''' Writable Z-filter counterpart. The value can be set in any unit of its quantity. The conversions
''' are written out inline, with a shortcut that skips the lookup for the base unit and for
''' UnitsEnum.DefaultAndBase.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter
    Inherits PhysicalQuantityOfDouble_SoundEnergy_Z_Filter

    ''' <summary>
    ''' Shared across instances; PresentationUnit accepts only its keys, and ToString reads unit
    ''' symbols from it.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary()

    Private _minValueInBaseUnit As Double
    Private _maxValueInBaseUnit As Double
    Private _incrementInBaseUnit As Double

#Region "presentation only"

    ''' <summary>
    ''' Same validation as in the C-filter type: units outside PresentationUnits raise
    ''' ArgumentException.
    ''' </summary>
    Public Property PresentationUnit As UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As UnitsEnum)
            If PresentationUnits.ContainsKey(value) Then _presentationSettings.ActiveUnit = value Else Throw New ArgumentException("Ungültige Einheit.")
        End Set
    End Property

    ''' <summary>
    ''' Live reference to the owned settings. Edits through it take effect immediately and skip the
    ''' unit check.
    ''' </summary>
    Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    Public ReadOnly Property PresentationUnits() As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Routes through Value(unit), so reads and writes use the active unit. Writing while a derived
    ''' unit is active stores ConvertDisplayedToInternal of the number, with no limit check.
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

    Protected Friend _presentationSettings As PresentationSettingsOfDouble

    ''' <summary>
    ''' The base unit and UnitsEnum.DefaultAndBase skip the unit lookup. Any other unit must belong
    ''' to the Z-filter quantity, or InvalidCastException is thrown. Both getter and setter use the
    ''' unit active at call time, so set PresentationUnit before writing limits given in a display
    ''' unit.
    ''' </summary>
    Public Property PresentationMinValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _minValueInBaseUnit
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _minValueInBaseUnit = value
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same branching as PresentationMinValue, applied to the stored maximum.
    ''' </summary>
    Public Property PresentationMaxValue As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _maxValueInBaseUnit
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _maxValueInBaseUnit = value
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same branching again for the step, which is converted like a plain value.
    ''' </summary>
    Public Property PresentationIncrement As Double
        Get
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                Return _incrementInBaseUnit
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                _incrementInBaseUnit = value
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Direct base-unit access without conversion, as used by the copy constructor of the source
    ''' interface.
    ''' </summary>
    Public Property MinValueInBaseUnit As Double
        'Set the min value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _minValueInBaseUnit
        End Get
        Set
            _minValueInBaseUnit = value
        End Set
    End Property

    Public Property MaxValueInBaseUnit As Double
        'Set the max value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _maxValueInBaseUnit
        End Get
        Set
            _maxValueInBaseUnit = value
        End Set
    End Property

    Public Property IncrementInBaseUnit As Double
        'the --- value in your quantities base Unit
        ' Example for a Length use "metre"
        Get
            Return _incrementInBaseUnit
        End Get
        Set
            _incrementInBaseUnit = value
        End Set
    End Property


#End Region

#Region "from base class"

    ''' <summary>
    ''' Formats the active-unit value with PresentationFormat and appends the symbol. The active
    ''' unit must be a key of PresentationUnits.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

#End Region


#Region "shadows base class"

#Region "constructors"


    ''' <summary>
    ''' Copy constructor. The settings are deep-copied so the two objects stay independent, and
    ''' limits are copied as base-unit numbers.
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly)
        MyBase.New(sourceObject)

        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()

        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' invalue and the limits are all base-unit numbers. The value defaults to 0 and the range to
    ''' unbounded with step 1, and presentation starts in the base unit.
    ''' </summary>
    Public Sub New(iname As String, Optional ByVal invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment

    End Sub

    ''' <summary>
    ''' Takes the value from a read-only Z-filter quantity through the base constructor. The new
    ''' settings start at the base unit with the given name.
    ''' </summary>
    Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
        MyBase.New(invalue)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

        _maxValueInBaseUnit = maxValue
        _minValueInBaseUnit = minValue
        _incrementInBaseUnit = increment
    End Sub

#End Region

    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' No unit symbol is appended; only the number in the active unit is formatted.
    ''' </summary>
    Public Overloads Function ToString(format As String) As String
        Return Value(_presentationSettings.ActiveUnit).ToString(format)
    End Function


#Region "Value-Properties Shadowing Base Class"

    ''' <summary>
    ''' Overloads hides the base Value for callers of this type. It reads and writes the base-unit
    ''' number directly, without checking the limits.
    ''' </summary>
    Public Overloads Property Value() As Double 'Shadows Base.Value
        Get
            Return _value
        End Get
        Set(value As Double)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Presentation* properties, a unit of another quantity raises
    ''' NotImplementedException here, not InvalidCastException, so code that catches one will not
    ''' see the other.
    ''' </summary>
    Public Overloads Property Value(u As UnitsEnum) As Double 'Shadows Base.Value(unit)
        Get
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                _value = Value
            Else
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim du As DerivedUnit = pu
                    _value = du.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Returns a new instance of this same type through the copy constructor, with its own copy of
    ''' the settings.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter

        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter Then Throw New Exception("wrong DeepCopy called")
        Dim nobj As New PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter(Me)
        Return nobj
    End Function

    ''' <summary>
    ''' A target of Nothing makes this a no-op.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter)
        If Not target Is Nothing Then
            ' The base class copies its own state first, then the settings, limits and step follow.
            MyBase.DeepCopyInPlace(target)
            ' Copies into the target's existing settings object, so target._presentationSettings
            ' must not be Nothing.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End If
    End Sub

#End Region



End Class

End Namespace
