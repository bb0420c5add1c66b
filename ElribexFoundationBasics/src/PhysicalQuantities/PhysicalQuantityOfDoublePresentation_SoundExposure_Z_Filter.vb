Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

''' <summary>
''' Class that encapsules a double value to define a physical Quantity for presentation to the user.
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter
    Inherits PhysicalQuantityOfDouble_SoundExposure_Z_Filter
    Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly

#Region "Public's used for presentation (in preferred unit and format)"
    ''' <summary>
    ''' Unit for presentation of the Quantity.
    ''' </summary>
    ''' <value>Unit for diplay</value>
    ''' <returns>Unit used for diplay</returns>
    ''' <remarks>Can be changed.</remarks>
    Public Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationUnit
        Get
            ' The active unit lives in the presentation settings. It is not a separate field.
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

    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationSettings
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
                                                         Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationUnits
        Get
            Return _presentationUnits
        End Get
    End Property
    ''' <summary>
    ''' Shared, so all instances offer the same unit choices.
    ''' </summary>
    Private Shared ReadOnly _presentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary

    ''' <summary>
    ''' Value of the Quantity, converted to the presentation unit.
    ''' </summary>
    ''' <value>Value in the presentation unit</value>
    ''' <returns>Value in the presentation unit</returns>
    Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationValue
        Get
            Return Me.Value(Me.PresentationUnit)
        End Get
        Set(value As Double)
            ' Converted from the active presentation unit into the base-unit value through
            ' Value(unit).
            Me.Value(Me.PresentationUnit) = value
        End Set
    End Property

    ''' <summary>
    ''' 'preferred' format for presentation of the Quantities value.
    ''' </summary>
    ''' <value>new format</value>
    ''' <returns>current format</returns>
    ''' <remarks>settable, so that user can define or adjust it</remarks>
    Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationFormat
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
    Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationMinValue
        Get
            ' The base unit and DefaultAndBase skip the lookup and return the stored base-unit
            ' limit directly.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return Me._minValueInBaseUnit
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    ' Any other unit of this quantity must be a DerivedUnit. DirectCast throws
                    ' InvalidCastException otherwise.
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Return dunit.ConvertInternalToDisplayed(Me._minValueInBaseUnit)
                Else
                    ' A unit of another quantity throws InvalidCastException.
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            ' Stored in base units, converted with the unit active at the moment of assignment.
            ' Set PresentationUnit before the limits.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Me._minValueInBaseUnit = value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Me._minValueInBaseUnit = dunit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maximum value of the physical quantity for presentation
    ''' </summary>
    ''' <value>Maximum</value>
    ''' <returns>Maximum</returns>
    ''' <remarks>Separate maximum value for each quantity that do not need to be the same as maximum for base unit.</remarks>
    Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationMaxValue
        Get
            ' Same unit rules as PresentationMinValue. The stored limit stays in base units.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return Me._maxValueInBaseUnit
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Return dunit.ConvertInternalToDisplayed(Me._maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Me._maxValueInBaseUnit = value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Me._maxValueInBaseUnit = dunit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Incrementstep for presentation
    ''' </summary>
    ''' <value>Increment</value>
    ''' <returns>Increment</returns>
    ''' <remarks>Separate for each quantity that do not need to be the same as increment for base unit.</remarks>
    Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.PresentationIncrement
        Get
            ' The step goes through the same conversion as the limits.
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Return Me._incrementInBaseUnit
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Return dunit.ConvertInternalToDisplayed(Me._incrementInBaseUnit)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Get
        Set(value As Double)
            If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                Me._incrementInBaseUnit = value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Me._incrementInBaseUnit = dunit.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Minimum value of the physical quantity
    ''' </summary>
    ''' <value>Minimum</value>
    ''' <returns>Minimum</returns>
    ''' <remarks>Separate minimum value for each quantity that do not need to be the same as minumum for base unit.</remarks>
    Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.MinValueInBaseUnit
        Get
            Return Me._minValueInBaseUnit
        End Get
        Set(value As Double)
            Me._minValueInBaseUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to negative infinity through the constructors.
    ''' </summary>
    Private _minValueInBaseUnit As Double

    ''' <summary>
    ''' Maximum value of the physical quantity
    ''' </summary>
    ''' <value>Maximum</value>
    ''' <returns>Maximum</returns>
    ''' <remarks>Separate maximum value for each quantity that do not need to be the same as maximum for base unit.</remarks>
    Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.MaxValueInBaseUnit
        Get
            Return Me._maxValueInBaseUnit
        End Get
        Set(value As Double)
            Me._maxValueInBaseUnit = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to positive infinity through the constructors.
    ''' </summary>
    Private _maxValueInBaseUnit As Double

    ''' <summary>
    ''' Incrementstep
    ''' </summary>
    ''' <value>Increment</value>
    ''' <returns>Increment</returns>
    ''' <remarks>Separate for each quantity that do not need to be the same as increment for base unit.</remarks>
    Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.IncrementInBaseUnit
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
    Protected Friend ReadOnly _presentationSettings As PresentationSettingsOfDouble

#End Region


    ''' <summary>
    ''' Uses PresentationFormat and appends the unit symbol. The dictionary lookup throws
    ''' KeyNotFoundException if the active unit is not a key of PresentationUnits.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol
    End Function

#Region "New"

    'Copynew
    Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly)
        ' Copy constructor. The value passes through the base constructor.
        MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly))  'Value                                 'Can be done here, because not DeepCopy
        ' Settings are deep-copied, so changing unit or format on the copy leaves the source
        ' unchanged.
        Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy()                  'Can be done here, because not DeepCopy
        ' Limits and step are held in base units, so they are copied without conversion.
        Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit                                'Values in BaseUnit (allways same so no conversion)
        Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit                                'Values in BaseUnit (allways same so no conversion)
        Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit                              'Values in BaseUnit (allways same so no conversion)
    End Sub

    ''' <summary>
    ''' All numbers are in base units, and the value defaults to 0. "######0.##" shows at most two
    ''' decimals; for example, 3.456 gives "3.46".
    ''' </summary>
    Public Sub New(ByVal iname As String,
                   Optional invalue As Double = 0,
                   Optional minValue As Double = Double.NegativeInfinity,
                   Optional ByVal maxValue As Double = Double.PositiveInfinity,
                   Optional increment As Double = 1)
        MyBase.New(invalue)
        Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")   'setup default with name and format with two decimals
        Me._maxValueInBaseUnit = maxValue
        Me._minValueInBaseUnit = minValue
        Me._incrementInBaseUnit = increment
    End Sub

    'new based on quantityreadonly, because interface is not defined
    Public Sub New(ByVal iname As String,
                   ByVal invalue As PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly,
                   Optional ByVal minValue As Double = Double.NegativeInfinity,
                   Optional ByVal maxValue As Double = Double.PositiveInfinity,
                   Optional ByVal increment As Double = 1)

        ' Presentation starts in the base unit with the default format.
        MyBase.New(invalue)       'Const done
        Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
        Me._maxValueInBaseUnit = maxValue
        Me._minValueInBaseUnit = minValue
        Me._incrementInBaseUnit = increment
    End Sub

#End Region


    ''' <summary>
    ''' Name of the Quantity
    ''' </summary>
    ''' <value>name</value>
    ''' <returns>name</returns>
    Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.Name
        Get
            Return Me._presentationSettings.Name
        End Get
    End Property

#Region "Value of the Physical Quantity"

    Public Overloads Property Value() As Double
        Get
            ' The raw base-unit value, with no conversion.
            Return Me._value
        End Get
        Set(Value As Double)
            Me._value = Value
        End Set
    End Property
    ''' <summary>
    ''' The base unit and DefaultAndBase return the stored value directly. Other units of this
    ''' quantity must be DerivedUnit instances, or DirectCast throws.
    ''' </summary>
    Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundExposure_Z_Filter.Value   'implements Interfacemember
        Get
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    Return dunit.ConvertInternalToDisplayed(Me._value)
                Else
                    ' A unit of another quantity throws NotImplementedException here, not the
                    ' InvalidCastException used by the limit properties.
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Me._value = Value
            Else
                Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_Z_Filter Then
                    Dim dunit As DerivedUnit = DirectCast(unit, DerivedUnit)
                    ' Stored in base units, so a later change of presentation unit does not alter
                    ' the stored value.
                    Me._value = dunit.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

#End Region

#Region "View to the Physical Quantity {with deep DeepCopy and clone}"

#Region "ToString"

    ''' <summary>
    ''' Uses the caller's format in the active unit and appends no unit symbol.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        Return Me.Value(Me._presentationSettings.ActiveUnit).ToString(format)
    End Function

#End Region

#Region "DeepCopy and clone"

    ''' <summary>
    ''' Shadows hides the base DeepCopy. A call through a base-class reference reaches the base
    ''' version.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter _
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.DeepCopy
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter(DirectCast(Me, IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly))
    End Function

    ''' <summary>
    ''' A target of Nothing does nothing. Min, max and increment are copied into the target in
    ''' base units.
    ''' </summary>
    Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter) _
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.DeepCopyInPlace
        If target IsNot Nothing Then
            MyBase.DeepCopyInPlace(target)
            ' Copies into the target's existing settings object rather than replacing it.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End If
    End Sub


#End Region

#End Region

End Class


End Namespace
