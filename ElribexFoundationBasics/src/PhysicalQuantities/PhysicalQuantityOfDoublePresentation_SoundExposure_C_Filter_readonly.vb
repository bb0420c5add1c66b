Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

''' <summary>
''' Class that encapsules a double value to define a physical Quantity for presentation to the user.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly
    Inherits PhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly
    Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly

#Region "Public's used for presentation (in preferred unit and format)"
    ''' <summary>
    ''' Unit for presentation of the Quantity.
    ''' </summary>
    ''' <value>Unit for diplay</value>
    ''' <returns>Unit used for diplay</returns>
    ''' <remarks>Can be changed.</remarks>
    Public Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationUnit
        Get
            ' The active unit lives in the presentation settings, so every instance sharing that
            ' settings object sees the same unit.
            Return Me._presentationSettings.ActiveUnit
        End Get
        Set(value As Units.UnitsEnum)
            ' Only keys of the shared PresentationUnits dictionary are accepted. Any other unit
            ' throws ArgumentException and leaves the settings unchanged.
            If PresentationUnits.ContainsKey(value) Then
                Me._presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
    End Property

    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationSettings
        Get
            ' Returns the live settings object, not a copy. Changes made through it act on this
            ' instance and skip the unit check in the PresentationUnit setter.
            Return Me._presentationSettings 'Maybe better without change
        End Get
    End Property

    ''' <summary>
    ''' Holds a collection of all possible units to chose from for presentation.
    ''' </summary>
    ''' <returns>Collection of available units for the Quantity</returns>
    ''' <remarks>Can't be changed (read only) and is the same for all objects of the Quantity.</remarks>
    Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, PhysicalUnit) _
                                                         Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationUnits
        Get
            Return _presentationUnits
        End Get
    End Property
    ''' <summary>
    ''' Shared, so all instances offer the same unit choices. It is the set that the
    ''' PresentationUnit setter checks against.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary

    ''' <summary>
    ''' Value of the Quantity, converted to the presentation unit.
    ''' </summary>
    ''' <value>Value in the presentation unit</value>
    ''' <returns>Value in the presentation unit</returns>
    ''' <remarks>Can't be changed (read only).</remarks>
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationValue
        Get
            Return Me.Value(Me.PresentationUnit)
        End Get
        Set(value As Double)
            ' The interface declares a setter, but this class rejects every assignment with
            ' MemberAccessException.
            Throw New MemberAccessException
        End Set
    End Property

    ''' <summary>
    ''' 'preferred' format for presentation of the Quantities value.
    ''' </summary>
    ''' <value>new format</value>
    ''' <returns>current format</returns>
    ''' <remarks>settable, so that user can define or adjust it</remarks>
    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationFormat
        Get
            Return Me._presentationSettings.ActiveFormat
        End Get
        Set(value As String)
            Me._presentationSettings.ActiveFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Minimum value of the physical quantity for presentation
    ''' </summary>
    ''' <value>Minimum</value>
    ''' <returns>Minimum</returns>
    ''' <remarks>Separate minimum value for each quantity that do not need to be the same as minumum for base unit.</remarks>
    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationMinValue
        Get
            ' Recomputed from the base-unit limit on every read. Switching PresentationUnit
            ' changes the returned number but never the stored limit.
            Return ConvertBaseValueToPresentationValue(Me._minValueInBaseUnit)
        End Get
        Set(value As Double)
            ' Converted with the unit active at the moment of assignment. Set PresentationUnit
            ' first, then the limits.
            Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property
    ''' <summary>
    ''' Maximum value of the physical quantity for presentation
    ''' </summary>
    ''' <value>Maximum</value>
    ''' <returns>Maximum</returns>
    ''' <remarks>Separate maximum value for each quantity that do not need to be the same as maximum for base unit.</remarks>
    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationMaxValue
        Get
            Return ConvertBaseValueToPresentationValue(Me._maxValueInBaseUnit)
        End Get
        Set(value As Double)
            Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property
    ''' <summary>
    ''' Incrementstep for presentation
    ''' </summary>
    ''' <value>Increment</value>
    ''' <returns>Increment</returns>
    ''' <remarks>Separate for each quantity that do not need to be the same as increment for base unit.</remarks>
    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.PresentationIncrement
        Get
            ' The step goes through the same conversion as the limits, so it follows whatever
            ' relation the active unit defines.
            Return ConvertBaseValueToPresentationValue(Me._incrementInBaseUnit)
        End Get
        Set(value As Double)
            Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Minimum value of the physical quantity
    ''' </summary>
    ''' <value>Minimum</value>
    ''' <returns>Minimum</returns>
    ''' <remarks>Separate minimum value for each quantity that do not need to be the same as minumum for base unit.</remarks>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.MinValueInBaseUnit
        Get
            Return Me._minValueInBaseUnit
        End Get
        Set(value As Double)
            Me._minValueInBaseUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to negative infinity through the constructors, so there is no lower limit unless
    ''' one is given.
    ''' </summary>
    Private _minValueInBaseUnit As Double

    ''' <summary>
    ''' Maximum value of the physical quantity
    ''' </summary>
    ''' <value>Maximum</value>
    ''' <returns>Maximum</returns>
    ''' <remarks>Separate maximum value for each quantity that do not need to be the same as maximum for base unit.</remarks>
    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.MaxValueInBaseUnit
        Get
            Return Me._maxValueInBaseUnit
        End Get
        Set(value As Double)
            Me._maxValueInBaseUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to positive infinity through the constructors, so there is no upper limit unless
    ''' one is given.
    ''' </summary>
    Private _maxValueInBaseUnit As Double

    ''' <summary>
    ''' Incrementstep
    ''' </summary>
    ''' <value>Increment</value>
    ''' <returns>Increment</returns>
    ''' <remarks>Separate for each quantity that do not need to be the same as increment for base unit.</remarks>
    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.IncrementInBaseUnit
        Get
            Return Me._incrementInBaseUnit
        End Get
        Set(value As Double)
            Me._incrementInBaseUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 1 in base units through the constructors.
    ''' </summary>
    Private _incrementInBaseUnit As Double

    ''' <summary>
    ''' Settings for presentation
    ''' </summary>
    Private ReadOnly _presentationSettings As PresentationSettingsOfDouble

#End Region


    ''' <summary>
    ''' Uses PresentationFormat and appends the unit symbol. For example, 3.456 with the default
    ''' format gives "3.46" followed by the symbol. The dictionary lookup throws
    ''' KeyNotFoundException if the active unit is not a key of PresentationUnits; only the
    ''' PresentationUnit setter checks this.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol
    End Function

#Region "New"

    'Copynew
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly)
        ' Copy constructor. The value passes through the base constructor.
        MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly))  'Value                                 'Can be done here, because not DeepCopy
        ' Settings are deep-copied, so changing unit or format on the copy leaves the source
        ' unchanged.
        Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy()                  'Can be done here, because not DeepCopy
        ' Limits and step are held in base units, so they are copied as they are, whatever the
        ' source's presentation unit.
        Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit                                'Values in BaseUnit (allways same so no conversion)
        Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit                                'Values in BaseUnit (allways same so no conversion)
        Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit                              'Values in BaseUnit (allways same so no conversion)
    End Sub

    Public Sub New(ByVal name As String,
                   ByVal valueInBaseUnit As Double,
                   Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional incrementInBaseUnit As Double = 1)
        MyBase.New(valueInBaseUnit)
        ' "######0.##" shows at least one integer digit and at most two decimals. For example,
        ' 1234567.891 gives "1234567.89" and 0.5 gives "0.5", using the current culture's decimal
        ' separator. Presentation starts in the base unit, so the limits need no conversion.
        Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")   'setup default with name and format with two decimals
        Me._maxValueInBaseUnit = maxValueInBaseUnit
        Me._minValueInBaseUnit = minValueInBaseUnit
        Me._incrementInBaseUnit = incrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Takes the value from another quantity. Presentation starts in the base unit with the default
    ''' format.
    ''' </summary>
    Public Sub New(ByVal name As String,
                   ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly,
                   Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                   Optional ByVal incrementInBaseUnit As Double = 1)

        MyBase.New(valueInBaseUnit)       'Const done
        Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        Me._maxValueInBaseUnit = maxValueInBaseUnit
        Me._minValueInBaseUnit = minValueInBaseUnit
        Me._incrementInBaseUnit = incrementInBaseUnit
    End Sub

    Public Sub New(presentationSettings As PresentationSettingsOfDouble,
                   valueInPresentationUnit As Double,
                   Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                   Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                   Optional incrementInPresentationUnit As Double = 1)
        ' Calls the Shared overload with the passed unit, because instance members cannot be used
        ' before MyBase.New. The value is read in presentationSettings.ActiveUnit.
        MyBase.New(ConvertPresentationValueToBaseValue(
                                        presentationSettings.ActiveUnit,
                                        valueInPresentationUnit))
        If presentationSettings IsNot Nothing Then
            ' Must come before the three conversions below. Those use Me.PresentationUnit, which
            ' reads _presentationSettings.
            Me._presentationSettings = presentationSettings.DeepCopy              'Name and Decimals for display, deepCopyInPlace Decimals
            Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End If
    End Sub

#End Region

#Region "Convert between Base and Presentation"

    ''' <summary>
    ''' Uses the currently active presentation unit.
    ''' </summary>
    Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
    End Function
    ''' <summary>
    ''' The unit must belong to SoundExposure_C_Filter, otherwise InvalidCastException is thrown. A
    ''' unit of this quantity that is not a DerivedUnit is treated as the base unit, and the value
    ''' is returned unchanged.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
        Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
            Dim dunit As DerivedUnit = TryCast(unit, DerivedUnit)
            If dunit IsNot Nothing Then
                Return dunit.ConvertDisplayedToInternal(presentationValue)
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
    ''' Inverse of ConvertPresentationValueToBaseValue, with the same unit rules and the same
    ''' exception.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
        Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
            Dim dunit As DerivedUnit = TryCast(unit, DerivedUnit)
            If dunit IsNot Nothing Then
                Return dunit.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function
#End Region

    ''' <summary>
    ''' Name of the Quantity
    ''' </summary>
    ''' <value>name</value>
    ''' <returns>name</returns>
    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.Name
        Get
            Return Me._presentationSettings.Name
        End Get
    End Property

#Region "View to the Physical Quantity {with deep DeepCopy and clone}"

#Region "ToString"

    ''' <summary>
    ''' Unlike ToString(), this uses the caller's format and appends no unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
    End Function

#End Region

#Region "DeepCopy and clone"

    ''' <summary>
    ''' Shadows hides the base DeepCopy. A call through a base-class reference reaches the base
    ''' version, not this one.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter _
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.DeepCopy
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter(DirectCast(Me, IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly))
    End Function

    ''' <summary>
    ''' A target of Nothing does nothing. The value, the presentation settings, min, max and
    ''' increment are copied.
    ''' </summary>
    Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter) _
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.DeepCopyInPlace
        If target IsNot Nothing Then
            target._value = Me._value
            ' Copies into the target's existing settings object rather than replacing it, so
            ' references to that object stay valid.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End If
    End Sub

    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' CType throws InvalidCastException for a target of any other type. Nothing passes through
        ' and is ignored.
        Dim t As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter)
        Me.DeepCopyInPlace(t)
    End Sub

#End Region

#End Region

End Class


End Namespace
