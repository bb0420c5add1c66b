Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' Represents a sound exposure that,
    ''' in its presentation, can be rescaled to different units.
    ''' </summary>

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly, IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Indicates the presentation unit of the value, which can be between the realms unit and the base unit.
        ''' This is ment as value that represents the last uses unit the user set it with, to be stored in eg. the UserConfig.
        ''' </summary>

        Public Property PresentationUnit As UnitsEnum _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationUnit
            Get
                ' The active unit is kept in the settings object, so a unit set through
                ' PresentationSettings shows up here too.
                Return _presentationSettings.ActiveUnit
            End Get
            Set
                ' Only units listed in PresentationUnits are accepted. Any other unit throws
                ' ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(Value) Then
                    _presentationSettings.ActiveUnit = Value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' This returns the live settings object, not a copy. Changing its unit or format through
        ''' this reference changes how this instance is displayed.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationValue
            Get
                ' Me(PresentationUnit) gives the stored value converted to the active unit.
                Return Me(PresentationUnit)
            End Get
            Set
                ' This property never changes the value, because writing to it always throws
                ' MemberAccessException.
                Throw New MemberAccessException()
            End Set
        End Property

        Public Property PresentationFormat As String _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set
                _presentationSettings.ActiveFormat = Value
            End Set
        End Property

        ''' <summary>
        ''' Limits and increment are held in the base unit and converted with the unit active at the
        ''' moment of each get or set. Changing PresentationUnit rescales what these properties
        ''' return but leaves the stored limits as they are. A number set here is read in the unit
        ''' active at that moment, so set the unit first.
        ''' </summary>
        Public Property PresentationMinValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property

        Public Property PresentationIncrement As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
        End Property

        ''' <summary>
        ''' The base-unit accessors skip conversion and do not depend on the active unit.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set
                _minValueInBaseUnit = Value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set
                _maxValueInBaseUnit = Value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set
                _incrementInBaseUnit = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' The value is formatted in the active unit and followed by a space and that unit's
            ' symbol from the shared dictionary.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        Shared Sub New()
            ' This runs once per type, so all instances share one unit dictionary built from the
            ' unit system.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Constructor of the object in case by copying from another instance of the same class.
        ''' </summary>
        ''' <param name="sourceObject">The object to copy from.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly)
            MyBase.New(sourceObject)

            ' The settings are deep-copied so that changing the unit or format of the new instance
            ' leaves the source unchanged. The limits are Doubles and are copied by value.
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor of the object in case of values given in the base unit.
        ''' </summary>
        ''' <param name="name">Name.</param>
        ''' <param name="valueInBaseUnit">Value in base unit.</param>
        ''' <param name="maxValueInBaseUnit">Maximum value in base unit.</param>
        ''' <param name="minValueInBaseUnit">Minimum value in base unit.</param>
        ''' <param name="incrementInBaseUnit">Increment value in base unit.</param>
        Public Sub New(name As String,
                       ByVal valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1.0)
            ' By default the limits are unbounded and the increment is 1.0 in the base unit.
            MyBase.New(valueInBaseUnit)

            ' New settings start in the base unit. With "######0.##", 1234.567 shows as "1234.57",
            ' 0.5 as "0.5" and 3 as "3": unneeded # digits are dropped, and the 0 keeps at least
            ' one integer digit.
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor of the object in case of values given in the base unit.
        ''' </summary>
        ''' <param name="name">Name.</param>
        ''' <param name="valueInBaseUnit">Value in base unit.</param>
        ''' <param name="maxValueInBaseUnit">Maximum value in base unit.</param>
        ''' <param name="minValueInBaseUnit">Minimum value in base unit.</param>
        ''' <param name="incrementInBaseUnit">Increment value in base unit.</param>
        Public Sub New(name As String,
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)

            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The constructor of the object in case of given values in the presentation unit.
        ''' </summary>
        ''' <param name="presentationSettings">The object that provides the presentation preferences.</param>
        ''' <param name="valueInPresentationUnit">The value in the presentation unit.</param>
        ''' <param name="maxValueInPresentationUnit">The maximum value in the presentation unit.</param>
        ''' <param name="minValueInPresentationUnit">The minimum value in the presentation unit.</param>
        ''' <param name="incrementInPresentationUnit">The increment value in the presentation unit.</param>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                       ByVal valueInPresentationUnit As Double,
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional incrementInPresentationUnit As Double = 1.0)
            ' The instance settings are not yet assigned when the base constructor runs. The value
            ' is therefore converted with the shared overload and the unit taken from the supplied
            ' settings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                ' The settings must be assigned before the limits are converted. The instance
                ' conversion reads PresentationUnit from _presentationSettings.
                Me._presentationSettings = presentationSettings.DeepCopy()
                Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        ''' Gives the base value of a given value in presentation units with respect to the actual unit.
        ''' </summary>
        ''' <param name="presentationValue">Value in presentation units.</param>
        ''' <returns>Base value</returns>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Gives the base value of a given value in presentation units with respect to a given presentation unit.
        ''' </summary>
        ''' <param name="presentationUnit">Unit of the given value.</param>
        ''' <param name="presentationValue">Value in presentation units.</param>
        ''' <returns></returns>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            ' The unit must belong to SoundExposure_A_Filter, otherwise InvalidCastException is
            ' thrown. A unit that is not a DerivedUnit is treated like the base unit and the
            ' number passes through unchanged.
            Dim presUnit = PhysicalUnit.GetInstance(presentationUnit)

            If presUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                Dim pu = TryCast(presUnit, DerivedUnit)
                If pu IsNot Nothing Then
                    Return pu.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Gives the value in presentation units of a given value in base units with respect to the actual presentation unit.
        ''' </summary>
        ''' <param name="baseValue">Base value.</param>
        ''' <returns>Value in presentation units.</returns>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Gives the value in presentation units of a given value in base units with respect to a given presentation unit.
        ''' </summary>
        ''' <param name="presentationUnit">Presentation unit.</param>
        ''' <param name="baseValue">Base value.</param>
        ''' <returns>Value in presentation units.</returns>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            ' This is the inverse of the conversion above and follows the same rules: a wrong
            ' quantity throws, and a non-derived unit passes the number through.
            Dim presUnit = PhysicalUnit.GetInstance(presentationUnit)

            If presUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                Dim pu = TryCast(presUnit, DerivedUnit)
                If pu IsNot Nothing Then
                    Return pu.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Public ReadOnly Property Name As String _
            Implements ISettingBasics.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Gives the value of the actual presentation unit in a string representation according to a given format.
        ''' </summary>
        ''' <param name="format">Format of the string.</param>
        ''' <returns>The value in presentation unit represented with the format as a String.</returns>
        Public Overloads Function ToString(format As String) As String _
            Implements IPhysicalQuantityBasics.ToString

            ' Unlike ToString(), this gives only the number in the active unit, without the unit
            ' symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
            If TypeOf Me IsNot PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            ' The result is an instance of the writable class, built from this instance.
            Dim dst As New PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter(Me)
            Return dst
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter)
            ' A Nothing target is ignored and no exception is thrown.
            If target Is Nothing Then Exit Sub
            ' The value, the presentation settings, the limits and the increment are copied.
            target._value = Me._value
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' DirectCast throws InvalidCastException for a target of another type. A Nothing
            ' target passes the cast and is then ignored.
            Dim TI As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter)
            DeepCopyInPlace(TI)
        End Sub

    End Class

End Namespace
