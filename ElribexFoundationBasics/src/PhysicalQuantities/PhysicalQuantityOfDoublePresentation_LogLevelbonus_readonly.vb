' Holds the read-only counterpart: a LogLevelbonus value whose presentation value cannot be
' written, plus the same name, display unit, format and limits stored in the base unit. The
' display unit, the format and the limits can still be changed, and only the value is fixed after
' construction. All unit conversions run through two pairs of helper functions. The shared pair
' can run inside a constructor before this instance's settings exist. Copies and the + and -
' operators return the writable PhysicalQuantityOfDoublePresentation_LogLevelbonus, built from
' this object's data.
Namespace PhysicalQuantities
    ''' <summary>
    ''' Physikalische Größe mit Präsentationseigenschaften: Einheit für Anzeige, Formatstring, Min-/Maxwerte, Increment 
    ''' Besteht aus: PhysicalQuantityOfDouble_LogLevelbonus_readonly und PresentationSettingsOfDouble
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly
        Inherits PhysicalQuantityOfDouble_LogLevelbonus_readonly
        Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly

#Region "Properties -   Presentation"
        ''' <summary>
        ''' Changing the display unit is allowed even on this read-only type. The setter checks the
        ''' unit against the shared dictionary and throws ArgumentException otherwise. The stored
        ''' base value is unaffected.
        ''' </summary>
        Public Overloads Property PresentationUnit As Units.UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationUnit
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
        ''' This field is Protected only, without Friend. The getter below returns the same
        ''' instance, not a copy.
        ''' </summary>
        Protected _presentationSettings As PresentationSettingsOfDouble
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property


        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        Protected Shared ReadOnly _presentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        ''' <summary>
        ''' This shared constructor runs once per type and fills the unit dictionary from the base
        ''' class's unit system.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = PhysicalQuantityOfDouble_LogLevelbonus_readonly._unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' The getter converts the stored base value with the active unit through the base class
        ''' overload. The setter always throws MemberAccessException, so the value can be set only
        ''' through a constructor.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationValue
            Get
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Throw New MemberAccessException
            End Set
        End Property

        Public Overloads Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get

            Set(value As String)

                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        ''' <summary>
        ''' There is no separate branch for the base unit here. Every unit, DefaultAndBase included,
        ''' goes through the helper, which returns the number unchanged for a unit that is not a
        ''' DerivedUnit.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The upper limit is converted through the same helpers. It is not compared with the
        ''' minimum.
        ''' </summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)

            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property
        ''' <summary>
        ''' The step size is converted with the same absolute-value helpers as the limits.
        ''' </summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)

            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' These accessors work in base units, with no conversion. The copy constructors use them.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the formatted presentation value, a space and the symbol of the active unit,
        ''' read from the shared dictionary.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.ToString
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Constructors"

        ''' <summary>
        ''' The source can be any object implementing the read-only presentation interface. The
        ''' settings are deep-copied so the two objects do not share a unit or format. The limits
        ''' are copied as base-unit numbers.
        ''' </summary>
        Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly)
            MyBase.New(sourceObject)

            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All arguments are base-unit figures. The settings start with the base unit, the given
        ''' name and the format "######0.##".
        ''' </summary>
        Sub New(name As String,
                valueInBaseUnit As Double,
                Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' The value comes from another quantity through the interface. The limits and the
        ''' increment are still taken as base-unit numbers.
        ''' </summary>
        Sub New(name As String,
                valueInBaseUnit As IPhysicalQuantityOfDouble_LogLevelbonus_readonly,
                Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Takes the value and limits in the settings' active unit. MyBase.New must run first,
        ''' before _presentationSettings exists, so the value is converted through the shared
        ''' overload with presentationSettings.ActiveUnit passed in explicitly.
        ''' </summary>
        Sub New(presentationSettings As PresentationSettingsOfDouble,
                valueInPresentationUnit As Double,
                Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                Optional incrementInPresentationUnit As Double = 1)

            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                ' This copy must come before the three conversions below. Their instance overload
                ' reads PresentationUnit, and so the active unit, from _presentationSettings.
                Me._presentationSettings = presentationSettings.DeepCopy

                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub
#End Region

#Region "helper functions for conversion of presentation value and base value"

        ''' <summary>
        ''' Converts with whatever unit is currently active, so the result depends on the state of
        ''' the settings at the time of the call.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function
        ''' <summary>
        ''' A unit that belongs to another quantity throws InvalidCastException. A DerivedUnit of
        ''' this quantity is converted with ConvertDisplayedToInternal. Any other unit of this
        ''' quantity is treated as the base unit, so for example 7 returns 7.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double

            Dim physicalUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If physicalUnit.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                Dim derivedUnit As Units.DerivedUnit = TryCast(physicalUnit, Units.DerivedUnit)
                If derivedUnit IsNot Nothing Then
                    Return derivedUnit.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If

        End Function
        ''' <summary>
        ''' Converts in the other direction, from base value to presentation value, using the
        ''' currently active unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function
        ''' <summary>
        ''' Mirrors the shared overload above. A foreign quantity throws, a DerivedUnit is converted
        ''' with ConvertInternalToDisplayed, and any other unit passes the value through.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double

            Dim physicalUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If physicalUnit.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                Dim derivedUnit As Units.DerivedUnit = TryCast(physicalUnit, Units.DerivedUnit)
                If derivedUnit IsNot Nothing Then
                    Return derivedUnit.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If

        End Function
#End Region

#Region "Implementation of IPhysicalQuantityOfDouble_LogLevelbonus_readonly (name, value, valueFormat)"


        ''' <summary>
        ''' The name lives in the settings, so a settings object shared or copied between quantities
        ''' carries its name with it.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats only the number in the active unit, using the caller's format string and no unit
        ''' symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.ToString
            Return MyBase.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
        ''' <summary>
        ''' The result is the writable class. Its copy constructor accepts the read-only interface,
        ''' so a's settings and limits carry over before b's base value is added. For example, 2
        ''' plus 3 gives 5, and a keeps 2.
        ''' </summary>
        Public Shadows Shared Operator +(a As PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevelbonus
            Dim tmp As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(DirectCast(a, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly))
            tmp._value += b._value
            Return tmp
        End Operator

        ''' <summary>
        ''' Same as +, but subtracts b's base value. For example, 2 minus 3 gives -1 in a new
        ''' writable object.
        ''' </summary>
        Public Shadows Shared Operator -(a As PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevelbonus
            Dim tmp As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(DirectCast(a, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly))
            tmp._value -= b._value
            Return tmp
        End Operator

        ''' <summary>
        ''' Returns a writable PhysicalQuantityOfDoublePresentation_LogLevelbonus built from this
        ''' object, so the copy's value can be changed.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevelbonus Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus).DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly Then
                Throw (New Exception("wrong DeepCopy called"))
            End If
            Dim target As New PhysicalQuantityOfDoublePresentation_LogLevelbonus(Me)
            Return target
        End Function

        ''' <summary>
        ''' A target of Nothing is ignored. _value is assigned directly instead of through a base
        ''' class copy. The settings are written into the target's existing settings object, and the
        ''' limits follow.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_LogLevelbonus) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus).DeepCopyInPlace
            If target Is Nothing Then Exit Sub
            target._value = _value
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub
        ''' <summary>
        ''' This is the untyped entry point. DirectCast throws InvalidCastException for any other
        ''' type. Nothing passes the cast and then ends at the null check in DeepCopyInPlace.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            Dim targetIDeepCloneAndDeepCopyImplementation As PhysicalQuantityOfDoublePresentation_LogLevelbonus = DirectCast(target, PhysicalQuantityOfDoublePresentation_LogLevelbonus)
            Me.DeepCopyInPlace(targetIDeepCloneAndDeepCopyImplementation)
        End Sub
        ''' <summary>
        ''' Implements the non-generic interface member by forwarding to the protected method above.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace_ForObjectInterface(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Me.IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub
#End Region
    End Class

End Namespace
