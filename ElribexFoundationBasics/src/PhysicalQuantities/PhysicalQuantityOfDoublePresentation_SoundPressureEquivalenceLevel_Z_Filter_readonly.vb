' A read-only counterpart of the presentation quantity for the kind
' SoundPressureEquivalenceLevel_Z_Filter, keeping a base-unit value plus name, active unit, format
' and base-unit limits. Its value cannot be set through PresentationValue, but unit, format and
' limits still can. The limits convert through a private pair of helpers. Each helper has an
' instance overload that uses the active unit and a shared overload that takes the unit
' explicitly. DeepCopy, DeepCopyInPlace and both operators produce or fill the mutable class, so
' copying is the way to get an editable quantity.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
#Region "Presentation"
#Region "properties"

#Region "unitrelated"
        ''' <summary>
        ''' the presentationsettings regarding units and format
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityPresentation.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' the unit of the value needing presentation
        ''' </summary>
        ''' <returns></returns>
        Public Property PresentationUnit As UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' The unit must be a key of the shared dictionary filled by the shared
                ' constructor, keeping ToString's symbol lookup valid.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property


        ''' <summary>
        ''' access the value
        ''' </summary>
        ''' <returns></returns>
        Public Property PresentationValue As Double
            Get
                ' Reads the default indexed property inherited from the base class with the active
                ' unit, giving the value in that unit.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Assigning the value always throws MemberAccessException; only the getter is
                ' usable.
                Throw New MemberAccessException()
            End Set
        End Property

        ''' <summary>
        ''' read or set the format used to present the value
        ''' </summary>
        ''' <value>ActiveFormat</value>
        ''' <returns>ActiveFormat</returns>
        Public Property PresentationFormat As String Implements IPhysicalQuantityPresentation.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double
            Get
                ' Delegates to the instance conversion helper, which uses the active unit at the
                ' time of the call.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The limit is stored back in the base unit, so later unit changes do not disturb
                ' it.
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
                ' The increment uses the same conversion as a point value.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
#End Region 'unitrelated

#Region "not (easily) unitrelated"
        ''' <summary>
        ''' value / minvalue / maxvalue / incrementvalue as MemberOfEnumeration in base unit to circumvent inexactness of doubles
        ''' </summary>
        ''' <returns></returns>
        Public Property MinValueInBaseUnit As Double
            Get
                ' Raw base-unit accessors; no conversion happens here.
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
#End Region 'not easily unitrelated

#End Region 'properties

#Region "presentationfunctions"

        Public Overrides Function ToString() As String
            ' Value in the active unit, formatted, then a space and the unit symbol from the
            ' shared dictionary.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function
#End Region 'presentationfunctions

#Region "constructors"

        Shared Sub New()
            ' Runs once before first use of the type, so unit validation and symbol lookup have a
            ' populated dictionary.
            _presentationUnits = _unitsystem.GetDictionary
        End Sub
        ''' <summary>
        ''' Copy constructor that deep copies the settings, so this object's unit and format are
        ''' independent of the source.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers here are already in the base unit; the settings start in the base unit with
        ''' format "######0.##".
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Takes the value from another quantity through the base constructor; the limits remain
        ''' base-unit numbers.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0R)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Unlike the other constructors, every number here is given in the unit of the supplied
        ''' settings and is converted to the base unit.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0R)
            ' The shared overload is needed because no instance member may be used before
            ' MyBase.New, and _presentationSettings is not set yet.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                ' Must come before the conversions below, since the instance helper reads
                ' PresentationUnit from _presentationSettings.
                _presentationSettings = presentationSettings.DeepCopy
                ' With the default limits, infinities are passed through the unit conversion as
                ' well.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            ' Uses the current active unit, so results change if PresentationUnit is changed
            ' between calls.
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            ' Resolves the unit instance; a unit of another quantity kind is rejected with
            ' InvalidCastException.
            Dim u = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                ' TryCast lets a non-derived unit of the right kind pass the number through
                ' unchanged, where the mutable class would throw on DirectCast.
                Dim dU = TryCast(u, DerivedUnit)
                If dU IsNot Nothing Then
                    Return dU.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            ' Instance shortcut that supplies the active unit to the shared overload.
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            ' Reverse direction of the conversion above, with the same kind check and the same
            ' pass-through for non-derived units.
            Dim u = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter Then
                Dim dU = TryCast(u, DerivedUnit)
                If dU IsNot Nothing Then
                    Return dU.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function
#End Region 'constructors

#End Region 'Presentation

#Region "generalfunctions"

        Public ReadOnly Property Name As String Implements IPhysicalQuantityPresentation.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(format As String) As String Implements IPresentationOfDouble.ToString
            ' Uses the caller's format in the active unit and adds no unit symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Returns the mutable type: a is copied through the mutable copy constructor, then b's raw
        ''' stored value is added to the copy's base value. For example, 60 plus 3 gives 63, with a
        ''' unchanged.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
            Dim x = New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(a)
            x._value += b._value
            Return x
        End Operator

        ''' <summary>
        ''' Same as + but subtracts b's base value, so 60 minus 3 gives 57 in the new mutable
        ''' object.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
            Dim x = New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(a)
            x._value -= b._value
            Return x
        End Operator

#End Region 'generic functions

#Region "general functions"

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' The copy is of the mutable class, built through its copy constructor from this
            ' read-only instance.
            Dim x As New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter(Me)
            Return x
        End Function

        ''' <summary>
        ''' The value, the settings and the limits are copied. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter) Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter).DeepCopyInPlace
            ' The target must be the mutable class. A Nothing target leaves everything untouched.
            If target IsNot Nothing Then
                ' The base value is assigned directly rather than through a base-class copy.
                target._value = _value
                ' Copies into the target's existing settings object, keeping the target's settings
                ' instance.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' DirectCast throws InvalidCastException for any object that is not the mutable class.
            ' A Nothing target stays Nothing and is then ignored by DeepCopyInPlace.
            Dim x = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter)
            DeepCopyInPlace(x)
        End Sub

#End Region 'generic functions

    End Class
End Namespace
