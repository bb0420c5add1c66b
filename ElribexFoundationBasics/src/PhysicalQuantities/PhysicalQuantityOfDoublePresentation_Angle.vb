' Adds a presentation layer to an angle quantity: the inherited value stays stored in the base
' unit, while a display unit, format string, name and min, max and increment limits sit beside it.
' Every unit-dependent read or write takes the same branch. The base unit or DefaultAndBase uses
' the stored number directly. Any other unit is fetched with PhysicalUnit.GetInstance, checked to
' be an angle unit, and cast to DerivedUnit for conversion. The shared constructor loads the
' selectable units once. The copy constructor is the path used by DeepCopy and the + and -
' operators, so any new per-instance field must be copied there and in DeepCopyInPlace.
Option Explicit On
Option Strict On
Option Infer On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' Presentationslayer for PhysicalQuantityOfDouble_Angle
    ''' Added: Presentation Settings
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_Angle : Inherits PhysicalQuantityOfDouble_Angle

        '==================Presentation++===================================
#Region "Presentation++"

#Region "Properties -------------------------------------------------------------------------------------------------"


        ''' <summary>
        ''' The active unit lives in _presentationSettings rather than in its own field, so the copy
        ''' constructor and DeepCopyInPlace carry it over together with the settings.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Rejects units that are not keys of PresentationUnits before changing anything,
                ' so a failed set leaves the previous unit active.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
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
        ''' Delegates both directions to Value(PresentationUnit), so the number seen here is
        ''' whatever that unit's conversion makes of the stored base value.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>
        ''' Used by ToString(). The constructors start it as "######0.##", which prints at least one
        ''' integer digit and at most two decimals, so 3.14159 shows as 3.14 and 2.0 as 2.
        ''' </summary>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double
            Get
                ' The base unit or DefaultAndBase returns the stored limit unchanged; with the
                ' constructor defaults that is negative infinity.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    ' Any other unit is resolved to its shared instance. The DirectCast throws
                    ' InvalidCastException if that instance is not a DerivedUnit, and a non-angle
                    ' unit throws the same exception explicitly.
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        ' The given number is in the display unit, so it is converted to the base
                        ' unit before storing; later reads in any unit convert from this stored
                        ' limit.
                        _minValueInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same branching as PresentationMinValue, applied to _maxValueInBaseUnit.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        _maxValueInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same branching, applied to _incrementInBaseUnit.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        _incrementInBaseUnit = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' These three skip conversion entirely, and they are what the copy constructor reads from
        ''' a source object.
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
                _incrementInBaseUnit = value
            End Set
        End Property
#End Region

#Region "Methods ----------------------------------------------------------------------------------------------------"

        ''' <summary>
        ''' Formats the presentation value with PresentationFormat, then appends a space and the
        ''' active unit's symbol from PresentationUnits. For 3.14159 with the default format, the
        ''' number part is "3.14".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        ''' <summary>
        ''' Fills the shared unit dictionary once, before any instance is used, so every instance
        ''' validates units and looks up symbols against the same PresentationUnits.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Die statischen Dictionaries von _baseunit und _unitsystem werden durch den vorrangigen Aufruf von New IPhysicalPresentationDouble_readonly gefüllt.
        ''' </summary>
        Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Angle_readonly)
            ' The base constructor copies the quantity itself. The settings are deep-copied so
            ' that changing this object's unit, format or name leaves the source untouched.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

        End Sub

        ''' <summary>
        ''' New quantities start with the base unit active, the given name, and limits given in the
        ''' base unit, by default negative to positive infinity with an increment of 1.
        ''' </summary>
        Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the previous constructor, except the value comes from an existing angle
        ''' quantity; the presentation settings and limits are built fresh rather than taken from
        ''' invalue.
        ''' </summary>
        Sub New(iname As String, invalue As PhysicalQuantityOfDouble_Angle_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' The name is stored in the settings object, so it is copied along with them.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats the value in the active unit with the caller's format and, unlike ToString(),
        ''' appends no unit symbol.
        ''' </summary>
        Overloads Function ToString(format As String) As String
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        ''' Starts from a full copy of a, so the result keeps a's name, active unit, format and
        ''' limits, then adds b's stored base-unit value directly. For example, a at 10 and b at 5
        ''' in base units gives a new object at 15, and a itself is unchanged.
        ''' </summary>
        Public Shared Shadows Operator +(a As PhysicalQuantityOfDoublePresentation_Angle, b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDoublePresentation_Angle
            Dim retval As New PhysicalQuantityOfDoublePresentation_Angle(DirectCast(a, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            retval._value += b._value
            Return retval
        End Operator
        ''' <summary>
        ''' Same as +, but subtracting: a at 10 and b at 5 gives a new object at 5.
        ''' </summary>
        Public Shared Shadows Operator -(a As PhysicalQuantityOfDoublePresentation_Angle, b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDoublePresentation_Angle
            Dim retval As New PhysicalQuantityOfDoublePresentation_Angle(DirectCast(a, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            retval._value -= b._value
            Return retval
        End Operator

        ''' <summary>
        ''' Converts between the stored base-unit number and any angle unit. Unlike the limit
        ''' properties, a non-angle unit raises NotImplementedException instead of
        ''' InvalidCastException.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(value As Double)
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim tempvalue As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If tempvalue.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        Dim derived As Units.DerivedUnit = DirectCast(tempvalue, Units.DerivedUnit)
                        ' Writes in another unit are converted first, so _value stays in the base
                        ' unit.
                        _value = derived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns a new instance built by the copy constructor, so the settings are deep-copied
        ''' and the three limits copied.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Angle
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Angle Then
                Throw New Exception("wrong DeepCopy called")
            End If
            Dim retval As New PhysicalQuantityOfDoublePresentation_Angle(DirectCast(Me, IPhysicalQuantityOfDoublePresentation_Angle_readonly))
            Return retval
        End Function

        ''' <summary>
        ''' Overwrites an existing target instead of allocating, and a null target is ignored. Base
        ''' state is copied by MyBase, and the settings go through the settings object's own
        ''' DeepCopyInPlace with the target's settings object as destination.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Angle)
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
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
