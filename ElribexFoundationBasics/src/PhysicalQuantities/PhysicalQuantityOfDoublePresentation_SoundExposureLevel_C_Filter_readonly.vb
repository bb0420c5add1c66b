' Wraps a read-only C-filter sound exposure level with display state. A
' PresentationSettingsOfDouble holds the name, active unit and number format, and the minimum,
' maximum and increment are stored as base-unit numbers. Every presentation-facing getter and
' setter for the limits goes through the ConvertPresentationValueToBaseValue and
' ConvertBaseValueToPresentationValue helpers, which choose the conversion from the active unit.
' Switching PresentationUnit therefore changes what the limits read as without touching the stored
' numbers. The shared constructor fills the unit dictionary that the PresentationUnit setter
' checks against, and the operators and DeepCopy return the mutable C-filter presentation type
' while leaving this instance unchanged.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly, IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Setting this property ensures the unit is always contained in the list of presentation units.
        ''' </summary>
        Public Property PresentationUnit() As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationUnit
            Get
                Return Me._presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Only units present in the shared dictionary built by the type constructor are
                ' accepted; any other unit leaves the active unit as it was and throws
                ' ArgumentException.
                If PresentationUnits.ContainsKey(value) Then
                    Me._presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live settings object, not a copy, so a change made through it, such as
        ''' setting its active unit, skips the dictionary check in the PresentationUnit setter.
        ''' </summary>
        Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationSettings
            Get
                Return Me._presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits() As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        Public Property PresentationValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationValue
            Get
                ' Reads the stored value through the default indexer in the current presentation
                ' unit, so the result follows whichever unit is active.
                Return Me(Me.PresentationUnit)
            End Get
            Set(value As Double)
                ' The value cannot be changed through the presentation: every assignment throws
                ' MemberAccessException, while the limits and the format below stay settable.
                Throw New MemberAccessException
            End Set
        End Property
        Public Property PresentationFormat() As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        Public Shadows Property PresentationMinValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationMinValue
            Get
                ' The limits are held in the base unit and converted on each read, so switching
                ' PresentationUnit changes the reported number but not the stored limit.
                Return Me.ConvertBaseValueToPresentationValue(Me._minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The assigned number is read as being in the active unit, so set PresentationUnit
                ' first when the limits are given in a particular unit.
                Me._minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Shadows Property PresentationMaxValue() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationMaxValue
            Get
                Return Me.ConvertBaseValueToPresentationValue(Me._maxValueInBaseUnit)
            End Get
            Set(value As Double)
                Me._maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Shadows Property PresentationIncrement() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.PresentationIncrement
            Get
                Return Me.ConvertBaseValueToPresentationValue(Me._incrementInBaseUnit)
            End Get
            Set(value As Double)
                Me._incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        Public Shadows Property MinValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.MinValueInBaseUnit
            Get
                Return Me._minValueInBaseUnit
            End Get
            Set(value As Double)
                Me._minValueInBaseUnit = value
            End Set
        End Property
        Public Shadows Property MaxValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.MaxValueInBaseUnit
            Get
                Return Me._maxValueInBaseUnit
            End Get
            Set(value As Double)
                Me._maxValueInBaseUnit = value
            End Set
        End Property
        Public Shadows Property IncrementInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            ' Formats the value in the active unit with the active format, then appends a space
            ' and that unit's symbol; with the default format, 0.456 prints as 0.46 followed by
            ' the symbol.
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function

        Shared Sub New()
            ' Runs once for the type before first use; the dictionary it stores is shared by all
            ' instances and is the list that PresentationUnit accepts.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are deep-copied so later changes to the copy's unit or format do not
            ' reach the source; the limits are copied as raw base-unit numbers with no conversion.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            MyBase.New(valueInBaseUnit)
            ' Starts in the base unit with the given name and the format ######0.##, which shows
            ' at least one integer digit and at most two decimals, e.g. 3 as 3 and 0.456 as 0.46.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            ' The level is taken from another quantity object; the limits and step are plain
            ' base-unit numbers, as in the overload above.
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0R)
            ' The value is converted with the shared helper because the instance settings are not
            ' assigned yet at this point; it uses the active unit of the settings passed in.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                ' The settings must be stored before the limits are converted, because the
                ' instance helpers read the active unit from them; the default increment of 1.0 is
                ' converted like any value in that unit.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            ' Instance form of the conversion that uses the active unit, so _presentationSettings
            ' must already be assigned when it is called.
            Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
        End Function

        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            ' A C-filter sound exposure level unit that is a DerivedUnit supplies its own
            ' conversion. One that is not a DerivedUnit is returned unconverted. A unit of any
            ' other quantity throws InvalidCastException.
            Dim u = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
                Dim du = TryCast(u, Units.DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            End If
            Throw New InvalidCastException
        End Function

        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)
        End Function

        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            ' Mirror of the helper above with the same unit checks, mapping a base-unit number
            ' into the given unit through ConvertInternalToDisplayed.
            Dim u = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
                Dim du = TryCast(u, Units.DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            End If
            Throw New InvalidCastException
        End Function

        Public ReadOnly Property Name() As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.ToString
            ' Unlike ToString(), this returns only the number in the active unit, formatted with
            ' the given format and without the unit symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
            ' The result is a new mutable copy of a, so a itself is not changed; the bonus is
            ' added to the stored base-unit value, not to the presented number.
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(a)
            result._value += b._value
            Return result
        End Operator

        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(a)
            ' Same as the addition, but subtracts the bonus's stored value from the copy.
            result._value -= b._value
            Return result
        End Operator

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
            If TypeOf (Me) IsNot PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            ' Returns the mutable presentation type, built through its constructor from this
            ' instance, rather than another read-only object.
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter(Me)
            Return result
        End Function

        Public shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter)
            ' A Nothing target is ignored without error. The settings are copied into the target's
            ' existing settings object, so that object must already exist.
            If target IsNot Nothing Then
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType throws InvalidCastException when the object is not the mutable C-filter
            ' presentation type; a Nothing target converts to Nothing and is then ignored.
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter)
            DeepCopyInPlace(typedTarget)
        End Sub

    End Class
End Namespace
