' Gives rainfall-rate and velocity quantities a presentation layer: a value kept in the base unit
' is shown in a selectable active unit, with a name and a numeric format, and carries minimum,
' maximum and increment bounds. The two classes are built the same way and differ only in the
' quantity that their unit checks accept. Bounds are stored in base units, and the Presentation*
' properties convert them on each read and write through the unit active at that moment, so
' switching the active unit changes the numbers those properties report without touching the
' stored bounds. Unit conversions look up the unit with PhysicalUnit.GetInstance, and a unit of
' another quantity raises InvalidCastException. The addition, subtraction and DeepCopy members
' return the mutable subclass built from an instance, while DeepCopyInPlace overwrites an existing
' instance field by field.
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.SpecialNumbers
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
#Region "PhysicalQuantityOfDoublePresentation_RainfallRate"
    Partial Public Class PhysicalQuantityOfDoublePresentation_RainfallRate_readonly

        Inherits PhysicalQuantityOfDouble_RainfallRate_readonly

        Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly

#Region "Properties"

        ''' <summary>
        ''' Reads and writes go to the same settings object that PresentationSettings hands out.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only keys of the shared dictionary filled by the shared constructor are
                ' accepted; any other unit leaves the active unit unchanged and throws
                ' ArgumentException.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the instance's own settings object, not a copy, so changes made through it act
        ''' on this quantity's active unit, name and format.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationUnits
            Get
                ' Shared by every instance of the class, since the field is set once in the shared
                ' constructor.
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationValue
            Get
                ' Converts the stored base value into the active unit through the base class's
                ' unit-taking Value, so the result follows PresentationUnit while the stored value
                ' stays the same.
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Any write fails; this type exposes the value for reading only, and the + and -
                ' operators return a new mutable instance instead.
                Throw New MemberAccessException()
            End Set
        End Property

        ''' <summary>
        ''' The format is passed to Double.ToString by the parameterless ToString, so it must be a
        ''' .NET numeric format string.
        ''' </summary>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationMinValue
            Get
                ' Converted on every read with the unit active at that moment: a bound stored once
                ' reads back as a different number after PresentationUnit is switched.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The input is taken to be in the current active unit, so switching the unit
                ' before or after this write changes which base value is stored.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.PresentationIncrement
            Get
                ' The increment goes through the same conversion routine as the bounds and values.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored bound with no conversion; these three properties and the
        ''' Presentation* properties read and write the same three fields.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Example with the default format "######0.##": a presentation value of 3 gives "3", 12.5
        ''' gives "12.5" and 0.004 gives "0", followed by a space and the symbol looked up for the
        ''' active unit in the shared dictionary.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Constructor"

        ''' <summary>
        ''' Runs once, before the class is first used, and fills the unit dictionary that every
        ''' instance shares and that the PresentationUnit setter checks against.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' The base value goes through the base constructor, the settings are deep-copied so that
        ''' later unit or format changes on either object stay apart, and the bounds are taken as
        ''' base values, needing no conversion.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly)
            MyBase.New(sourceObject)

            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Starts with the base unit as the active unit, the given name and the format
        ''' "######0.##", which shows at least one integer digit and at most two decimals; limits
        ''' default to minus and plus infinity and the increment to 1 base unit.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' Same defaults as above, but the value comes from another rainfall-rate quantity, handled
        ''' by the base constructor; the bounds are still plain base-unit numbers.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_RainfallRate_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' The value, bounds and increment are all given in the active unit of the passed settings.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double,
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional incrementInPresentationUnit As Double = 1)

            ' Only the shared overload can run here, because Visual Basic allows no instance
            ' member in the arguments of MyBase.New; the unit is therefore taken explicitly from
            ' the settings argument.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                ' The settings must be assigned before the bounds are converted, because the
                ' instance overload reads PresentationUnit from _presentationSettings, which would
                ' otherwise still be Nothing.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Uses whatever unit is active when called, so callers converting bounds depend on the
        ''' settings already being in place.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' A RainfallRate unit that is a DerivedUnit is converted with ConvertDisplayedToInternal;
        ''' a RainfallRate unit of any other kind is treated as the base unit and the number passes
        ''' unchanged; a unit of any other quantity, for example a velocity unit, throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double

            Dim p = PhysicalUnit.GetInstance(presentationUnit)

            If p.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
                ' Auf normierte Einheit anwenden
                Dim du = TryCast(p, DerivedUnit)
                If du IsNot Nothing Then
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
        ''' Inverse of the routine above with the same three outcomes, using
        ''' ConvertInternalToDisplayed for derived units.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double

            Dim p = PhysicalUnit.GetInstance(presentationUnit)
            If p.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
                ' Auf normierte Einheit anwenden
                Dim du = TryCast(p, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

#Region "Properties"

        ''' <summary>
        ''' Read from the settings object on each access, so it follows any change made through
        ''' PresentationSettings.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly Implementation"

        ''' <summary>
        ''' Returns a string representation of the value in the current presentation unit. </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.ToString
            ' Indexes this instance by the active unit and formats the result with the caller's
            ' format; unlike the parameterless ToString, this line appends no unit symbol itself.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Operators"

        ''' <summary>
        ''' The result is built from a, so it keeps a's name, unit, format and bounds, and only b's
        ''' stored base value is used. Example: a holding 2 and b holding 3 in base units give a
        ''' result holding 5, shown in a's active unit.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_RainfallRate_readonly, b As PhysicalQuantityOfDouble_RainfallRate_readonly) As PhysicalQuantityOfDoublePresentation_RainfallRate
            Dim result As New PhysicalQuantityOfDoublePresentation_RainfallRate(a)
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Works like addition: a's presentation data and bounds are kept and only the base values
        ''' are combined, e.g. 5 minus 3 gives 2.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_RainfallRate_readonly, b As PhysicalQuantityOfDouble_RainfallRate_readonly) As PhysicalQuantityOfDoublePresentation_RainfallRate
            Dim result As New PhysicalQuantityOfDoublePresentation_RainfallRate(a)
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "DeepCopy"

        ''' <summary>
        ''' Shadows the base DeepCopy so the copy comes back as the mutable presentation subclass,
        ''' created by passing this instance to its constructor.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RainfallRate
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_RainfallRate_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim copy As New PhysicalQuantityOfDoublePresentation_RainfallRate(Me)
            Return copy
        End Function

        ''' <summary>
        ''' The value, the settings, min, max and increment are copied. A Nothing target is ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_RainfallRate)
            If target IsNot Nothing Then
                target._value = _value
                ' The target keeps its own settings object; its contents are overwritten through
                ' the settings' DeepCopyInPlace, and the reference is not replaced.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' DirectCast throws InvalidCastException for a target of any other type, while Nothing
            ' passes through and is then ignored by DeepCopyInPlace.
            Dim typedTarget = DirectCast(target, PhysicalQuantityOfDoublePresentation_RainfallRate)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

    End Class
#End Region

#Region "PhysicalQuantityOfDoublePresentation_Velocity"
    Partial Public Class PhysicalQuantityOfDoublePresentation_Velocity_readonly

        Inherits PhysicalQuantityOfDouble_Velocity_readonly

        Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly

#Region "Properties"

        ''' <summary>
        ''' The setter accepts only keys of the shared velocity unit dictionary and throws
        ''' ArgumentException for anything else.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Hands out the live settings object, so a name, format or active unit changed through it
        ''' takes effect on this velocity.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationValue
            Get
                ' Reads the stored base value expressed in whichever unit is active now.
                Return MyBase.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writes always throw; changed values come from the + and - operators, which
                ' return the mutable velocity subclass.
                Throw New MemberAccessException()
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationMinValue
            Get
                ' Bounds and increment are stored in base units and converted with the active unit
                ' on each access, so after a unit switch the same stored minimum reads back as a
                ' different number.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Direct base-unit access to the same fields that the Presentation* properties convert.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

        Public Overrides Function ToString() As String
            ' Formats with PresentationFormat, then appends a space and the active unit's symbol;
            ' with the default format, 7.25 stays "7.25" and 1.5 becomes "1.5".
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Constructor"

        ''' <summary>
        ''' Filled once per class, before the first instance or shared member is used; every
        ''' velocity instance reads this dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Deep-copies the source's settings so the new object's unit and format can change
        ''' independently; the bounds need no conversion because both sides store base values.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Velocity_readonly)
            MyBase.New(sourceObject)

            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' The default settings use the base unit, the given name and a format with at most two
        ''' decimals; limits default to minus and plus infinity and the increment to 1.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        ''' <summary>
        ''' The value is taken from another velocity quantity by the base constructor.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Velocity_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)

            MyBase.New(valueInBaseUnit)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit

        End Sub

        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double,
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional incrementInPresentationUnit As Double = 1)

            ' Converts the initial value with the shared overload and the settings' own active
            ' unit, since no instance member may appear in the MyBase.New call.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                ' Assigned first because the three conversions below read PresentationUnit from
                ' this field.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If

        End Sub

#End Region

        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Only units whose quantity is Velocity are accepted: derived units convert via
        ''' ConvertDisplayedToInternal, other velocity units are returned unchanged as base units,
        ''' and a unit of any other quantity, such as a rainfall-rate unit, raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double

            Dim p = PhysicalUnit.GetInstance(presentationUnit)

            If p.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
                ' Auf normierte Einheit anwenden
                Dim du = TryCast(p, DerivedUnit)
                If du IsNot Nothing Then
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
        ''' Mirror of the conversion above toward the displayed unit, with the same three outcomes.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double

            Dim p = PhysicalUnit.GetInstance(presentationUnit)
            If p.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
                ' Auf normierte Einheit anwenden
                Dim du = TryCast(p, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

#Region "Properties"

        ''' <summary>
        ''' Taken from the settings object on every read.
        ''' </summary>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "IPhysicalQuantityOfDoublePresentation_Velocity_readonly Implementation"

        ''' <summary>
        ''' Returns a string representation of the value in the current presentation unit. </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.ToString
            ' Formats the value indexed by the active unit with the given format; this line adds
            ' no symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "Operators"

        ''' <summary>
        ''' The result is a mutable copy of a with b's base value added, and a's name, unit, format
        ''' and bounds carry over; for example, 10 plus 4 in base units yields 14.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Velocity_readonly, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDoublePresentation_Velocity
            Dim result As New PhysicalQuantityOfDoublePresentation_Velocity(a)
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Base values are subtracted with a's presentation data kept, e.g. 10 minus 4 gives 6.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Velocity_readonly, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDoublePresentation_Velocity
            Dim result As New PhysicalQuantityOfDoublePresentation_Velocity(a)
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "DeepCopy"

        ''' <summary>
        ''' Hides the base DeepCopy to return the mutable velocity subclass created from this
        ''' instance.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Velocity
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Velocity_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim copy As New PhysicalQuantityOfDoublePresentation_Velocity(Me)
            Return copy
        End Function

        ''' <summary>
        ''' The value, the settings, the limits and the step are copied. A Nothing target is
        ''' ignored.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Velocity)
            If target IsNot Nothing Then
                target._value = _value
                ' Overwrites the contents of the target's settings object instead of swapping its
                ' reference.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' A target of another type makes DirectCast throw, while Nothing is passed on and
            ' ignored.
            Dim typedTarget = DirectCast(target, PhysicalQuantityOfDoublePresentation_Velocity)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

    End Class
#End Region

End Namespace
