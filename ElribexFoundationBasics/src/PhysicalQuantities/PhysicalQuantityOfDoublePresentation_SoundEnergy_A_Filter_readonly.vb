' Wraps a read-only A-filtered sound energy quantity, whose value the inherited class stores in
' its base unit, with presentation data. That data is a settings object holding the active unit,
' display format and name, plus minimum, maximum and increment limits kept in base units. Every
' Presentation* property converts between the base unit and the active unit when it is read or
' written, so switching PresentationUnit changes what they return without touching the stored
' numbers. The presentation value cannot be set here; DeepCopy produces the writable
' PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter, and DeepCopyInPlace writes this
' object's state into one.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.Interfaces

Namespace PhysicalQuantities
    Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
        Implements IEnhancedPhysicalQuantity, IPhysicalQuantity, IDeepCloneAndDeepCopy
        ''' <summary>
        ''' Default presentation unit, initialized with BaseUnit
        ''' </summary>
        ''' <value>The presentation unit.</value>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit is held by the settings object rather than a field of its own,
                ' so every member that reads the settings sees the same unit.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only units present in the shared _presentationUnits dictionary are accepted; any
                ' other unit throws ArgumentException and leaves the active unit as it was.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' The name, active unit and active format used throughout the class are all read
                ' from the object returned here.
                Return _presentationSettings
            End Get
        End Property


        ''' <summary>
        ''' Dictionary of PhysicalUnits containing the units allowed for this PhysicalQuantity  
        ''' </summary>
        ''' <value>The presentation units.</value>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' The dictionary is the shared one filled once for the type, so every instance
                ' offers the same set of units.
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Value in presentationUnit.
        ''' </summary>
        ''' <value>The presentation value.</value>
        Public Overloads Property PresentationValue As Double
            Get
                ' Reads the stored base-unit value converted into the current presentation unit by
                ' the inherited Value(unit) overload.
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' The value of this read-only variant cannot be changed through the presentation
                ' setter; every assignment throws MemberAccessException.
                Throw New System.MemberAccessException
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
                ' The limit is converted on each read with whatever unit is active at that moment,
                ' while the setter converts with the unit active at assignment, so the stored
                ' base-unit value does not depend on later unit changes.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue((value))
            End Set
        End Property

        ''' <summary>
        ''' The maximum allowed value in _PresentationSettings.ActiveunitS
        ''' internally stored with MaxValueInBaseUnit
        ''' </summary>
        ''' <value>The maximum value in ActiveUnit.</value>
        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue((value))
            End Set
        End Property

        ''' <summary>
        ''' The increment value in ActiveUnit.
        ''' </summary>
        ''' <value>The increment value in ActiveUnit</value>
        Public Property PresentationIncrement As Double
            Get
                ' The increment is converted with the same mapping as the absolute limits.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit) 'base unit 
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue((value))
            End Set
        End Property

        ''' <summary>
        ''' Raw base-unit access with no conversion; these setters do not check minimum against
        ''' maximum or the value against either bound.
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
                _incrementInBaseUnit = value 'base unit 
            End Set
        End Property
        ''' <summary>
        ''' Joins the presentation value formatted with PresentationFormat, a space, and the active
        ''' unit's symbol from PresentationUnits; with the default "######0.##", 12.3456 gives
        ''' "12.35" and 0.5 gives "0.5", each followed by the symbol. An active unit missing from
        ''' the dictionary makes the lookup throw KeyNotFoundException.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & _
                Me.PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Shadows hides the inherited member of the same name; the dictionary is built once from
        ''' _unitsystem.GetDictionary when the type initializes and the ReadOnly reference is shared
        ''' by all instances.
        ''' </summary>
        Protected Shared Shadows ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly)
            ' The base constructor receives the source through the plain quantity interface; the
            ' limits below are read in base units and so need no conversion.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly))

            ' The settings are taken through DeepCopy rather than assigned from the source's
            ' property directly.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy

            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub
        ''' <summary>
        ''' Value and limits are all in base units; omitted limits give an open range from negative
        ''' to positive infinity and an increment of 1.
        ''' </summary>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As Double,
                       Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)

            ' New settings start with the base unit active, which matches the base-unit limits
            ' passed in; the format shows at least one integer digit and at most two decimals.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum,
                                                    name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Works like the numeric constructor, except the base value comes from another quantity
        ''' object handed to the base constructor.
        ''' </summary>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly,
                       Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum,
                                                    name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub
        ''' <summary>
        ''' Value, limits and increment are given in the active unit of presentationSettings and
        ''' converted to base units before they are stored.
        ''' </summary>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                       ByVal valueInPresentationUnit As Double,
                Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInPresentationUnit As Double = 1)
            ' The shared overload is needed here because MyBase.New runs before
            ' _presentationSettings is assigned, so the instance overload could not yet find the
            ' active unit.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit,
                                                                valueInPresentationUnit))
            If presentationSettings IsNot Nothing Then
                ' The settings must be assigned before the three conversions below, since the
                ' instance conversion reads PresentationUnit from them.
                _presentationSettings = presentationSettings.DeepCopy

                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)

            End If
        End Sub


        ''' <summary>
        ''' Converts with the current presentation unit, so the result changes whenever
        ''' PresentationUnit changes.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        ''' <summary>
        ''' GetInstance resolves the enum to a unit, and a unit of another physical quantity throws
        ''' InvalidCastException. A DerivedUnit of this quantity converts through
        ''' ConvertDisplayedToInternal; any other unit of this quantity passes the value through
        ''' unchanged, e.g. 3.5 in gives 3.5 out.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As UnitsEnum, ByVal presentationValue As Double) As Double
            '1.SoundEnergy_A_Filter

            Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                Dim u = TryCast(unit, DerivedUnit)
                If u IsNot Nothing Then
                    Return u.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' Works in the inverse direction of the helper above with the same checks: derived units
        ''' convert through ConvertInternalToDisplayed, and other units of this quantity return the
        ''' base value unchanged.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As UnitsEnum, ByVal baseValue As Double) As Double
            '1.SoundEnergy_A_Filter

            Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                Dim u = TryCast(unit, DerivedUnit)
                If u IsNot Nothing Then
                    Return u.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' The name is part of the settings, so it moves with them whenever settings are copied.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IEnhancedPhysicalQuantity.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Unlike ToString(), this formats only the number in the active unit with the caller's
        ''' format and adds no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IEnhancedPhysicalQuantity.ToString
            Return MyBase.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Returns an instance of the writable class, built from this object, instead of another
        ''' read-only one. Shadows hides the inherited DeepCopy, so callers holding a base-class
        ''' reference reach that one instead.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim target As New PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter(Me)
            Return target
        End Function

        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter)
            If target IsNot Nothing Then
                ' The value, the presentation settings, min, max and increment are copied. A
                ' Nothing target is ignored.
                target._value = _value
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
                ' The target's settings are passed as destination to the settings'
                ' DeepCopyInPlace; the target's settings reference itself is never replaced.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            End If
        End Sub

        Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            ' DirectCast throws InvalidCastException for any object that is not the writable
            ' class; Nothing passes through as Nothing and is then ignored by DeepCopyInPlace.
            Dim t As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter)
            DeepCopyInPlace(t)
        End Sub


        ''' <summary>
        ''' This interface implementation is private, so callers reach it only through
        ''' IDeepCloneAndDeepCopy; it forwards to the protected method, which derived classes can
        ''' also call.
        ''' </summary>
        Private Overloads Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub
    End Class

End Namespace
