' Wraps area and length quantities with presentation data: a display unit, a number format, a
' name, and minimum, maximum and increment bounds. The numeric value and all three bounds are
' stored in the base unit. Getters convert them into the active presentation unit, and setters
' convert back. Each class fills its list of allowed presentation units once, in a shared
' constructor, from the unit system's dictionary. The PresentationUnit setter checks new units
' against that list, and ToString looks up unit symbols in it. Copying goes through the copy
' constructors or DeepCopyInPlace, which give each copy its own PresentationSettingsOfDouble
' instance rather than a shared one.
Namespace PhysicalQuantities


    Partial Public Class PhysicalQuantityOfDoublePresentation_Area_readonly
        Inherits PhysicalQuantityOfDouble_Area_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Area_readonly
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' The active unit is kept inside the presentation settings rather than in a field of this
        ''' class, so DeepCopyInPlace on the settings carries the unit along to the target.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Only units that are keys of the shared PresentationUnits dictionary are
                ' accepted, so ToString can later look up the symbol of a unit set this way. Any
                ' other value throws ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns this instance's own settings object rather than a copy, so changes made through
        ''' it change this quantity's unit, format and name directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads the stored base-unit value converted into the active presentation unit, using the
        ''' base class's unit-taking Value accessor.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Assigning always throws MemberAccessException, so on this readonly type the
                ' presentation value can only be read.
                Throw New System.MemberAccessException
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' The bound is stored in the base unit and converted on every read and write. Switching
        ''' PresentationUnit therefore changes the reported number but not the stored bound.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored bounds, with no conversion. The copy constructor and
        ''' DeepCopyInPlace use these accessors, which avoids a round trip through the presentation
        ''' unit.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Formats the presentation value with the active format and appends a space and the active
        ''' unit's symbol. The symbol lookup needs the active unit to be a key in PresentationUnits.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Runs once for the type, before any instance exists, so every instance shares the same
        ''' dictionary of allowed units.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Copy constructor: the base part is copied by MyBase.New, and the bounds are taken in
        ''' base units so no conversion is involved.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Area_readonly)
            MyBase.New(sourceObject)
            ' A deep copy of the settings keeps a later change of unit or format on either object
            ' from showing up in the other.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Takes the value and bounds already in base units. The presentation unit starts as the
        ''' base unit, and the name is stored in the settings.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            ' With the format "######0.##" there is at least one integer digit and at most two
            ' decimals: 3.14159 prints as 3.14, 0.5 as 0.5 and 12.0 as 12.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Same as the Double overload, except that the value comes from another area quantity
        ''' through the matching base constructor.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Area_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Value and bounds are given in the unit named by presentationSettings.ActiveUnit and are
        ''' converted to base units before they are stored.
        ''' </summary>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInPresentationUnit As Double = 1.0)
            ' Uses the shared conversion overload, which takes the unit explicitly, because this
            ' instance's own settings are not yet assigned when MyBase.New runs.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                ' The instance overload reads PresentationUnit from _presentationSettings. The
                ' settings must therefore be assigned on the line before, or this conversion would
                ' have no unit to work with.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Converts using whatever unit is active at the moment of the call.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Resolves the unit instance and makes sure it measures area. A derived unit converts the
        ''' value itself. An area unit that is not a DerivedUnit is treated as the base unit, and
        ''' the value is returned unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            Dim sourceBaseUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If sourceBaseUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                Dim sbu = TryCast(sourceBaseUnit, Units.DerivedUnit)
                If sbu IsNot Nothing Then
                    Return sbu.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                ' A unit that measures some other quantity, such as a length unit, cannot convert
                ' an area, so it is rejected with InvalidCastException.
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Converts a base-unit value into the currently active presentation unit. The
        ''' PresentationMinValue, PresentationMaxValue and PresentationIncrement getters use it.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' The inverse of the function above, with the same rules: a derived area unit converts, a
        ''' non-derived area unit passes the value through, and any other quantity throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            Dim sourceBaseUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If sourceBaseUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Area Then
                Dim sbu = TryCast(sourceBaseUnit, Units.DerivedUnit)
                If sbu IsNot Nothing Then
                    Return sbu.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' The name lives in the presentation settings, so it is copied together with them.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Returns only the number in the active unit, formatted with the caller's format. Unlike
        ''' ToString(), it adds no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' The result is a new quantity built from a, so it keeps a's name, unit, format and
        ''' bounds. The sum is taken in base units. For example, a holding 2 and b holding 3 in base
        ''' units gives 5, shown in a's unit.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Area_readonly, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDoublePresentation_Area
            Dim c As New PhysicalQuantityOfDoublePresentation_Area(a)
            c._value += b._value
            Return c
        End Operator

        ''' <summary>
        ''' Works like the + operator, with b's base-unit value subtracted. The result keeps a's
        ''' presentation settings.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Area_readonly, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDoublePresentation_Area
            Dim c As New PhysicalQuantityOfDoublePresentation_Area(a)
            c._value -= b._value
            Return c
        End Operator

        ''' <summary>
        ''' Returns a new independent object of the non-readonly area presentation type, built
        ''' through its constructor that takes a readonly source.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Area
            If TypeOf Me Is PhysicalQuantityOfDoublePresentation_Area_readonly Then
                Return New PhysicalQuantityOfDoublePresentation_Area(Me)
            Else
                Throw New Exception("wrong DeepCopy called")
            End If
        End Function

        ''' <summary>
        ''' Overwrites the target's state instead of creating a new object. A Nothing target is
        ''' silently ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Area)
            If target IsNot Nothing Then
                target._value = _value
                ' Copies into the target's existing settings object rather than handing over this
                ' object's reference, so the two never share settings.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target.MaxValueInBaseUnit = _maxValueInBaseUnit
                target.MinValueInBaseUnit = _minValueInBaseUnit
                target.IncrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        ''' <summary>
        ''' Interface entry point, which narrows the Object argument and forwards it to the typed
        ''' overload.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' An object of any other type makes CType throw InvalidCastException. Nothing passes
            ' through as Nothing and the typed overload then does nothing.
            Dim targetArea As PhysicalQuantityOfDoublePresentation_Area = CType(target, PhysicalQuantityOfDoublePresentation_Area)
            DeepCopyInPlace(targetArea)
        End Sub

    End Class

    Partial Public Class PhysicalQuantityOfDoublePresentation_Length

        Inherits PhysicalQuantityOfDouble_Length

        Implements IPhysicalQuantityOfDoublePresentation_Length_readonly

        ''' <summary>
        ''' Same validation as for area: only keys of this class's shared PresentationUnits
        ''' dictionary are accepted, and anything else throws ArgumentException.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationUnit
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
        ''' Returns this instance's own settings object rather than a copy, so changes made through
        ''' it change this quantity's unit, format and name directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property


        ''' <summary>
        ''' Unlike the area readonly type, this property can be written. The setter stores the value
        ''' through Value(unit), which converts it from the active unit into base units.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationValue
            Get
                Return Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' The base unit and DefaultAndBase both mean no conversion. Any other unit is resolved,
        ''' checked to measure length, and used to convert the stored base-unit bound.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationMinValue
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                    PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        ' CType, unlike TryCast, throws InvalidCastException if the resolved
                        ' length unit is not a DerivedUnit.
                        Dim DU = CType(PU, Units.DerivedUnit)
                        Return DU.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Converts the given value from the active unit into base units before storing it,
                ' with the same branch rules as the getter.
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                    PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        _minValueInBaseUnit = DU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Follows the same pattern as PresentationMinValue, applied to the upper bound.
        ''' </summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationMaxValue
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                        PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        Return DU.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                    PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        _maxValueInBaseUnit = DU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as PresentationMinValue, applied to the step size. The
        ''' increment is converted like a value, through the unit's own conversion.
        ''' </summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.PresentationIncrement
            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                        PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        Return DU.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_Length_readonly._baseunit.UnitsEnum Or
                    PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        _incrementInBaseUnit = DU.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored bounds in base units, with no conversion. The copy constructor
        ''' uses these accessors.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' The symbol lookup needs the active unit to be a key in PresentationUnits.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Fills the shared dictionary of allowed units once for the Length type.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Copy constructor from any readonly length presentation. Settings are deep-copied and the
        ''' bounds are copied in base units.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Length_readonly)
            MyBase.New(sourceObject)
            ' A deep copy of the settings keeps a later change of unit or format on either object
            ' from showing up in the other.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value defaults to 0.0 and is taken in base units. The bounds default to negative and
        ''' positive infinity, and the increment defaults to 1.0.
        ''' </summary>
        Public Sub New(ByVal iname As String,
                       Optional invalue As Double = 0.0,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(
                _baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the Double overload, except that the base value comes from another length
        ''' quantity.
        ''' </summary>
        Public Sub New(ByVal iname As String,
                       ByVal invalue As PhysicalQuantityOfDouble_Length_readonly,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(
                _baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Not bound to an interface member, unlike the area type's Name. It returns the name kept
        ''' in the settings.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Returns only the number in the active unit, formatted with the caller's format and
        ''' without a symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' The result copies a, including its settings and bounds, and adds b's base-unit value.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Length, b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDoublePresentation_Length
            Dim c As New PhysicalQuantityOfDoublePresentation_Length(a)
            c._value += b._value
            Return c
        End Operator

        ''' <summary>
        ''' Works like the + operator, with b's base-unit value subtracted. The result keeps a's
        ''' presentation settings.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Length, b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDoublePresentation_Length
            Dim c As New PhysicalQuantityOfDoublePresentation_Length(a)
            c._value -= b._value
            Return c
        End Operator

        ''' <summary>
        ''' Plain access to the stored base-unit value, with no conversion.
        ''' </summary>
        Public Overloads Property Value() As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        'Liefert den Wert der Größe in der übergebenen Einheit zurück.
        Public Overloads Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase return the stored value as it is. Other length
                ' units convert through their DerivedUnit.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(u)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        Return DU.ConvertInternalToDisplayed(_value)
                    Else
                        ' Here a unit of another quantity raises NotImplementedException, whereas
                        ' the presentation bound properties raise InvalidCastException in the same
                        ' case.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                ' Converts the incoming value from unit u into base units before storing it.
                ' PresentationValue's setter depends on this.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value

                Else
                    Dim PU = Units.PhysicalUnit.GetInstance(u)
                    If PU.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        Dim DU = CType(PU, Units.DerivedUnit)
                        Me._value = DU.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns a new independent copy built through the copy constructor.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Length
            If TypeOf Me Is PhysicalQuantityOfDoublePresentation_Length Then
                Return New PhysicalQuantityOfDoublePresentation_Length(Me)
            Else
                Throw New Exception("wrong DeepCopy called")
            End If
        End Function

        ''' <summary>
        ''' Shadows the base version so that the presentation settings and bounds are copied along
        ''' with the value. A Nothing target is ignored.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Length)
            If target IsNot Nothing Then
                ' The base class copies its own state first. The presentation settings are then
                ' copied into the target's existing settings object, so no reference is shared.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class

End Namespace
