' Holds a percent quantity together with its display data and, unlike the read-only orientation
' variant, lets the displayed value be written. Each presentation property repeats one conversion
' inline: the base unit or DefaultAndBase is used as is, while any other unit is looked up, must
' belong to the Percent quantity and is cast to DerivedUnit to convert. Value and Value(unit) are
' redeclared with the same rule, so PresentationValue and ToString use this class's conversion.
' Minimum, maximum and increment are stored in the base unit, and the unit list is one dictionary
' shared by all instances.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDoublePresentation_Percent
        Inherits PhysicalQuantityOfDouble_Percent
        Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly

#Region "public properties"

        ''' <summary>auf der Oberfläche eingestellte Anzeigeeinheit</summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only keys of the shared PresentationUnits dictionary are accepted; any other
                ' unit throws ArgumentException and the active unit stays as it was.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>Mit den Presentationeinstellungen können die wechselbaren Einheiten und Formate gesteuert werden.</summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>Ermittelt die in der Anzeige verwendb. Einheiten.</summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>Objekt auf Wert in der aktuellen Anzeigeeinheit</summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationValue
            Get
                ' Resolves to this class's Value(u), so the conversion rule of that property
                ' applies.
                Return Value(PresentationUnit)
            End Get
            Set(ByVal newValue As Double)
                ' Converts the displayed number back into the base unit before storing; a unit
                ' outside Percent raises NotImplementedException from Value(u).
                Value(PresentationUnit) = newValue
            End Set
        End Property

        ''' <summary>Für Wertanzeigen: Formatierung</summary>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>Minimaler Anzeigewert (z.B. für Min-Wert eines Nummerischen Updown)</summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationMinValue
            Get
                ' The base unit and DefaultAndBase skip the lookup and return the stored limit
                ' unchanged; any other unit must belong to Percent, otherwise
                ' InvalidCastException.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        ' CType rather than TryCast: a Percent unit that is not a DerivedUnit
                        ' fails here with InvalidCastException.
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' The inverse path: a number given in the active unit is converted into the base
                ' unit before it is stored, so changing the unit later does not move the limit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>Maximaler Anzeigewert (z.B. für Max-Wert eines Nummerischen Updown)</summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationMaxValue
            Get
                ' Same branch order as PresentationMinValue, applied to the maximum.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>Increment des Wertes für jeweils 1 Klick bei Mehr/Weniger Buttons bzw. Doppelscroll.</summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.PresentationIncrement
            Get
                ' The step is converted by the same rule as the limits, so a step set in one unit
                ' reads back in another unit after that unit's DerivedUnit conversion.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>Minimaler Anzeigewert (z.B. für Min-Wert eines Nummerischen Updown)</summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.MinValueInBaseUnit
            Get
                ' Raw base-unit access without conversion; the Presentation* limit properties
                ' share this field.
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>Maximaler Anzeigewert (z.B. für Max-Wert eines Nummerischen Updown)</summary>
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>Increment des Wertes für jeweils 1 Klick bei Mehr/Weniger Buttons bzw. Doppelscroll.</summary>
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Uses this class's Value(u) for the number; with format "######0.##" a presentation
            ' value of 3.14159 gives "3.14", a space and the unit symbol.
            Return PresentationValue.ToString(PresentationFormat) + " " + PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "private variables"

        ''' <summary>
        ''' Protected Friend lets code elsewhere in the assembly reach the settings directly, not
        ''' only subclasses.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by every instance of this class and filled once by the shared constructor; it
        ''' decides which units PresentationUnit accepts.
        ''' </summary>
        Protected Shared _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        ''' <summary>
        ''' Limits and step stay in the base unit; only the Presentation* properties convert.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Protected _incrementInBaseUnit As Double

#End Region

#Region "constructors"

        ''' <summary>UnitsSystemInstanz muss als private Member an die Units und Presentationunits statisch zugeweisen werden.</summary>
        Shared Sub New()
            ' Runs once before the class is first used and takes the unit dictionary from
            ' _unitsystem.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>Konstruktor zur Verwendung mit Basisklassen</summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Percent_readonly)
            ' The cast to the base interface selects the base-class constructor taking
            ' IPhysicalQuantityOfDouble_Percent_readonly, which receives the source's value part.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Percent_readonly))
            ' The settings are taken via DeepCopy rather than by reference, so unit or format
            ' changes on the new object are kept apart from the source.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>Custom constructor, default to MyBase.New(in_value)</summary>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0.0, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
            ' invalue is taken in the base unit and defaults to 0.0; min and max default to the
            ' infinities, so without arguments the range is unbounded, and the step defaults to 1.
            MyBase.New(invalue)
            ' A new quantity starts in the base unit with the given name and a format of at most
            ' two decimals.
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_Percent_readonly, Optional ByVal minValue As Double = Double.NegativeInfinity, Optional ByVal maxValue As Double = Double.PositiveInfinity, Optional ByVal increment As Double = 1)
            ' Starts from another percent quantity's value; its presentation settings are not
            ' taken, new default settings are built below.
            MyBase.new(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

#End Region

#Region "public methods"

        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>Formatierter String-Ausgabewert des Objekts</summary>
        ''' <param name="format">Formatierungs-String (String)</param>
        Public Overloads Function ToString(ByVal format As String) As String
            ' Unlike ToString(), this formats the value in the active unit with the caller's
            ' format and appends no unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "operators"

        ''' <summary>
        ''' Unlike the orientation operators, the left operand must already be the writable class.
        ''' The sum is formed on the base-unit fields of a copy of a, e.g. 20 and 5 give 25, leaving
        ''' both operands unchanged.
        ''' </summary>
        Public Overloads Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Percent, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) As PhysicalQuantityOfDoublePresentation_Percent
            Dim result As New PhysicalQuantityOfDoublePresentation_Percent(a)
            result._value = result._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' Same as the addition but subtracts; stored values 20 and 5 give 15.
        ''' </summary>
        Public Overloads Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Percent, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) As PhysicalQuantityOfDoublePresentation_Percent
            Dim result As New PhysicalQuantityOfDoublePresentation_Percent(a)
            result._value = result._value - b._value
            Return result
        End Operator

#End Region

#Region "Public Hiding Methods/Properties"

        ''' <summary>Objekt auf Wert in Basiseinheit</summary>
        ''' <value>value (Double)</value>
        Public Overloads Property Value As Double
            Get
                ' Raw base-unit field; hides the inherited Value so calls inside this class use
                ' these definitions.
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>Objekt auf Wert in einer spezifischen Einheit einstellen</summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                ' Base unit and DefaultAndBase return the stored number directly; other units must
                ' belong to Percent, otherwise NotImplementedException, and must be DerivedUnit
                ' instances, otherwise InvalidCastException.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(unit, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                        Dim du As DerivedUnit = CType(unit, DerivedUnit)
                        ' Stores the given displayed number after converting it into the base
                        ' unit.
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Set
        End Property

#End Region

#Region "deep copy"

        ''' <summary>
        ''' Returns a new object through the copy constructor, which takes the settings via
        ''' DeepCopy.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Percent Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Percent Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_Percent(Me)
        End Function

        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Percent) Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.DeepCopyInPlace
            If Not (target Is Nothing) Then
                ' A Nothing target is ignored. The base part is copied first, then the settings,
                ' then min, max and increment.
                MyBase.DeepCopyInPlace(target)
                ' Copies into target's settings object, so target's _presentationSettings must not
                ' be Nothing.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                ' The fields are written directly instead of through the property setters, so the
                ' base-unit numbers are copied without any unit conversion.
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#End Region

    End Class

End Namespace
