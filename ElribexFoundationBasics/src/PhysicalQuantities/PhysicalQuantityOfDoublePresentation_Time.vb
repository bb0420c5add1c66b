' Wraps a time quantity, whose value lives in base units in the inherited _value, with
' presentation state: a settings object holding the active unit, display format and name, plus a
' lower bound, an upper bound and a step, all stored in base units. Every Presentation* property
' is a view that converts between the stored base-unit number and the active unit on each read or
' write. Switching PresentationUnit therefore changes what those properties return without
' touching the stored numbers. The shared unit dictionary, filled once by the static constructor,
' decides which units PresentationUnit accepts and supplies the symbol that ToString appends.
' Copying, the operators and DeepCopy all go through the constructor that takes the read-only
' presentation interface.
#Region "using"

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities

#End Region

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDoublePresentation_Time
        Inherits PhysicalQuantityOfDouble_Time
        Implements IPhysicalQuantityOfDoublePresentation_Time_readonly, IPhysicalQuantityOfDoublePresentation_Time

#Region "Fields"

        ''' <summary>
        ''' Äußere Einstellung mit den Eigenschaften für die Präsentation Liste der Einheiten, die zu Präsentation angeboten
        ''' werden Standardausgabeformat
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' Shared by all instances and filled once in the static constructor. It serves both as the
        ''' set of units PresentationUnit accepts and as the symbol lookup in ToString.
        ''' </summary>
        Protected Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)

        ''' <summary>
        ''' Bounds and step are kept in base units. The Presentation* properties convert them to and
        ''' from the active unit on every access, while the *InBaseUnit properties expose them raw.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Protected _incrementInBaseUnit As Double

#End Region

#Region "Properties"

#Region "Presentation"

        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As Units.UnitsEnum)

                ' Only units present in the shared dictionary are accepted. Anything else raises
                ' ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then _presentationSettings.ActiveUnit = value Else _
                    Throw New ArgumentException("Ungültige Einheit.")
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble _
            Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits _
                As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double

            Get
                ' Reads and writes go through the unit-aware Value(u) overload, so
                ' PresentationValue always means the stored base-unit value expressed in whichever
                ' unit is active at that moment.
                Return Value(PresentationUnit)
            End Get
            Set(newValue As Double)
                Value(PresentationUnit) = newValue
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

        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "Lowerbound"

        Public Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase need no conversion. Any other unit is looked up
                ' and must belong to Time, otherwise InvalidCastException is raised. The implicit
                ' conversion to DerivedUnit also throws InvalidCastException if the time unit
                ' found is not a DerivedUnit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    Return _minValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        Return pud.ConvertInternalToDisplayed(_minValueInBaseUnit)

                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Writing converts the displayed number back to base units before storing it, so
                ' the bound keeps its meaning through later changes of the presentation unit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    _minValueInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        _minValueInBaseUnit = pud.ConvertDisplayedToInternal(value)

                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

#End Region

#Region "Upperbound"

        Public Property PresentationMaxValue As Double
            Get
                ' Same conversion path as PresentationMinValue, applied to the upper bound.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    Return _maxValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        Return pud.ConvertInternalToDisplayed(_maxValueInBaseUnit)

                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    _maxValueInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        _maxValueInBaseUnit = pud.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

#End Region

#Region "Increment"

        Public Property PresentationIncrement As Double
            Get
                ' The step is converted like a value, through the same ConvertInternalToDisplayed
                ' call as the bounds, not as a difference between two values.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    Return _incrementInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        Return pud.ConvertInternalToDisplayed(_incrementInBaseUnit)

                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then

                    _incrementInBaseUnit = value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        _incrementInBaseUnit = pud.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored bound with no unit conversion. The copy constructor reads a
        ''' source object's bounds and step through these properties.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Time_readonly _
            .IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#End Region

#Region "Methods"

        Public Overrides Function ToString() As String
            ' Formats the number with the active format, then adds a space and the active unit's
            ' symbol. With the default format "######0.##", a value of 3.14159 in the active unit
            ' shows as "3.14" followed by the symbol, and 0.5 shows as "0.5".
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Construction and Initialization"

        Shared Sub New()
            ' Runs once before the class is first used. _unitsystem is inherited, so the
            ' dictionary holds whatever units the base class's unit system lists.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Time_readonly)
            ' The source is passed on as the base read-only interface, so the base constructor
            ' takes over the value. The settings come from the source's DeepCopy rather than from
            ' its own reference, and the bounds and step are taken raw in base units. The
            ' operators and DeepCopy rely on this constructor.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Time_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)
            MyBase.New(invalue)

            ' New instances start with the base unit active, the given name and the format
            ' "######0.##". invalue, the bounds and the step are all base-unit numbers, and the
            ' defaults leave the range open on both sides with a step of 1.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_Time_readonly,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)
            ' Same as the numeric constructor, except that the starting value comes from another
            ' time quantity through the base constructor.
            MyBase.New(invalue)

            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public Overloads Function ToString(ByVal format As String) As String _
            Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.ToString
            ' Unlike ToString(), this returns only the number in the active unit, formatted with
            ' the caller's format and without a unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#End Region

#Region "Operators"

        Public Shared Operator +(
            ByVal a As PhysicalQuantityOfDoublePresentation_Time,
            ByVal b As PhysicalQuantityOfDouble_Time_readonly) _
            As PhysicalQuantityOfDoublePresentation_Time

            ' The result starts as a full copy of a, so it keeps a's name, settings, bounds and
            ' step; only the base-unit values are combined. Example: a at 90 and b at 30 in base
            ' units give a new object at 120, and a itself stays at 90.
            Dim back As New PhysicalQuantityOfDoublePresentation_Time(a)
            back._value += b._value
            Return back
        End Operator

        Public Shared Operator -(
            ByVal a As PhysicalQuantityOfDoublePresentation_Time,
            ByVal b As PhysicalQuantityOfDouble_Time_readonly) _
            As PhysicalQuantityOfDoublePresentation_Time

            ' Mirrors the + operator: a at 90 and b at 30 give a copy of a at 60.
            Dim back As New PhysicalQuantityOfDoublePresentation_Time(a)
            back._value -= b._value
            Return back
        End Operator

        ''' <summary>
        ''' Shadows the inherited Value so this class can read and write _value directly. This
        ''' overload works purely in base units.
        ''' </summary>
        Public Shadows Property Value() As Double Implements IPhysicalQuantityOfDouble_Time.Value
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored base value for the base unit or DefaultAndBase, and
        ''' otherwise converts it with the time unit's ConvertInternalToDisplayed. The setter
        ''' applies ConvertDisplayedToInternal before storing. A unit that is not a time unit raises
        ''' NotImplementedException here, not the InvalidCastException that the bound properties
        ''' raise.
        ''' </summary>
        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                ' Falls Default oder Basisunit:
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        Return pud.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If

            End Get
            Set(ByVal Value As Double)
                ' Falls Default oder Basisunit:
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value

                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                        Dim pud As Units.DerivedUnit = pu
                        _value = pud.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#Region "IDeepCopy"

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Time
            ' Builds the copy through the interface constructor. The new object gets the same
            ' value, bounds and step, with settings taken from DeepCopy.
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Time Then Throw New Exception _
                ("wrong DeepCopy called")

            Dim back As New PhysicalQuantityOfDoublePresentation_Time(Me)
            Return back
        End Function

        ''' <summary>
        ''' A null target is ignored. The base state, the presentation settings, the bounds and the
        ''' step are written into target.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Time)
            If Not target Is Nothing Then
                ' The base part is copied first. The settings are then written into the target's
                ' existing settings object, and the bounds and step are assigned raw in base
                ' units.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#End Region

#End Region

    End Class

End Namespace
