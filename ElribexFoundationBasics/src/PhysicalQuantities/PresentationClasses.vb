' Wraps a double quantity stored in its base unit with presentation settings (display unit,
' format, name) and with minimum, maximum and increment values that are also kept in the base
' unit. Reads and writes in the presentation unit are converted on each access through the
' DerivedUnit found by PhysicalUnit.GetInstance, so switching the active unit changes only what is
' shown, never the stored numbers. Each class fills its list of allowed units once in a shared
' constructor and checks every new active unit against it. The Number class refuses writes to its
' presentation value, and its operators and DeepCopy create
' PhysicalQuantityOfDoublePresentation_Number objects through the copy constructor. The
' Orientation class lets the presentation value be written through its own unit-aware Value
' property and repeats the conversions inline.
#Region "Imports"

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.PhysicalQuantities

#End Region ' Imports

Namespace PhysicalQuantities

#Region "Class PhysicalQuantityOfDoublePresentation"

    ''' <summary>
    ''' Wrapper für physikalische Größe (double) die zusätzlich eine Repräsentation der Größe in anderer Einheit
    ''' bereitstellt (Repräsentation = Darstellung). 
    ''' Die Änderung der Repräsentationseinheit multipliziert/dividiert den internen Wert der Größe nicht,
    ''' sondern fungiert lediglich als Faktor für die Umrechnung bei Änderung/Darstellung
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Number_readonly
        Inherits PhysicalQuantityOfDouble_Number_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Properties"
        ' gibt oder setzt die aktive Repräsentationseinheit
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                ' The active unit lives in the settings object, so the copy constructor,
                ' DeepCopyInPlace and the presentation properties all see the same choice.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Only units in the shared dictionary are accepted, and a rejected unit leaves the
                ' settings unchanged. The limits stay stored in the base unit, so after a valid
                ' switch PresentationMinValue and the others return the same stored numbers
                ' converted to the new unit.
                If _presentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ' gibt die Einstellungen der Repräsentation zurück
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the stored settings object itself. The copy constructor and
                ' DeepCopyInPlace copy it deeply instead.
                Return _presentationSettings
            End Get
        End Property

        ' gibt alle mögliche Einheiten zurück
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' One dictionary per class, shared by every instance and filled in the shared
                ' constructor.
                Return _presentationUnits
            End Get
        End Property

        ' gibt den wert in der Repräsentationseinheit
        Public Overloads Property PresentationValue As Double
            Get
                ' Reads through the base class's default indexed member with the active unit, so
                ' the conversion comes from the base class, not from the converters below.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing the presentation value always throws, which keeps this class read-only
                ' from the presentation side.
                Throw New MemberAccessException()
            End Set
        End Property

        ' gibt oder setzt das Format der alternativen repräsentationsonstanten
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                ' Alternatives Format zuweisen
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ' gibt oder setzt den minimalwert in Repräsentationseinheit
        ' property um verdeckende Eigenschaften "Shadowing" in erbenden Klassen zu implementieren
        Public Overloads Property PresentationMinValue As Double
            Get
                ' The stored minimum is converted to the active unit on each read. With a unit
                ' that is not a DerivedUnit the number passes through unchanged, so a stored
                ' -Infinity reads back as -Infinity.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' Converts the given presentation value back to the base unit before storing it.
                ' It throws InvalidCastException if the active unit does not belong to the Number
                ' quantity.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ' gibt oder setzt den maximalwert in Repräsentationseinheit
        ' property um verdeckende Eigenschaften "Shadowing" in erbenden Klassen zu implementieren
        Public Overloads Property PresentationMaxValue As Double
            Get
                ' Same round trip as the minimum. The default +Infinity survives a non-derived
                ' unit unchanged.
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The increment goes through the same conversion functions as the limits, in both
        ''' directions.
        ''' </summary>
        Public Overloads Property PresentationIncrement As Double
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Direct access to the stored number with no conversion. No order between minimum and
        ''' maximum is checked here or in the base-unit setters below.
        ''' </summary>
        Public Overloads Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Overloads Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Overloads Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region ' Properties

#Region "Methods"

        ' gibt eine sting-repräsentation aus: wert + leerzeichen + einheit
        Public Overrides Function ToString() As String
            ' Formats the presentation value with the active format and appends a space and the
            ' unit symbol from the shared dictionary. With the default format "######0.##",
            ' 3.14159 gives "3.14" and 0.5 gives "0.5", because the 0 forces one integer digit and
            ' # drops trailing zeros.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function 'ToString
#End Region ' Methods

#Region "Presentation"

#Region "Fields"

#End Region ' Fields

#Region "Base and Presentation"
        ' die liste steht nur einmal zur verfügung
        Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)

        ''' <summary>
        ''' Runs once per class, before the first instance or shared member is used, so
        ''' _presentationUnits is filled before any setter checks a unit against it.
        ''' </summary>
        Shared Sub New()
            'Repräsentationseinheiten ermitteln
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

#End Region ' Base and Presentation

#Region "Constructors"

        ' kopierkonstruktor
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Number_readonly)
            ' The base part is copied through the base interface from the same source. The
            ' settings are deep-copied so that later unit or format changes on one object do not
            ' reach the other. The limits are copied as raw base-unit numbers, so no conversion is
            ' needed.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Number_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers are taken in the base unit. The new settings start with the base unit
        ''' active, the given name and the format "######0.##". The defaults leave the range
        ''' unbounded with an increment of 1.0.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = System.Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = System.Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit) ' default value in base unit
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Same setup as the constructor above, except that the starting value comes from another
        ''' quantity through the base constructor.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Number_readonly, Optional minValueInBaseUnit As Double = System.Double.NegativeInfinity,
            Optional maxValueInBaseUnit As Double = System.Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit) ' default value in base unit
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ' 'Hauptkonstruktor mit Darstellungseinheit'
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = System.Double.NegativeInfinity,
            Optional maxValueInPresentationUnit As Double = System.Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
            ' The shared converter is used because instance members cannot be reached before
            ' MyBase.New runs. The active unit is therefore read straight from the passed
            ' settings.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If (presentationSettings IsNot Nothing) Then
                ' A deep copy, so the caller's settings object is not shared with this instance.
                _presentationSettings = presentationSettings.DeepCopy
                ' The instance converters read PresentationUnit from _presentationSettings, so
                ' these three lines must stay after the assignment above. Otherwise they would
                ' convert with an unset settings object.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub
#End Region ' Constructors

#Region "Shared Conversion Methods"

        ''' <summary>
        ''' Instance shortcut that converts with the currently active unit.
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, ByVal presentationValue As Double) As Double

            ' Only units of the Number quantity are handled. A DerivedUnit does its own
            ' conversion, and any other Number unit is treated as the base unit, so the value is
            ' returned as is. For example, 7.5 given in the base unit returns 7.5.
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                ' A unit of any other quantity cannot describe this value, so the conversion fails
                ' instead of returning a wrong number.
                Throw New InvalidCastException()
            End If
        End Function 'ConvertPresentationValueToBaseValue

        ''' <summary>
        ''' Inverse of the shortcut above, again using the active unit.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            ' falls abgeleitete Einheit, Umrechnung, sonst unmodifizierter Wert
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            ' Mirror of the conversion to the base unit. ConvertInternalToDisplayed is used here
            ' so that a base-to-presentation round trip returns the original value for a
            ' DerivedUnit.
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Number Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

#End Region ' Shared Conversion-Methods

#End Region ' Presentation

#Region "Former PresentationClasses.vb-Content"

#Region "Repräsentationseinheit ünd Darstellung"

        'Eigenschaften für den Namen und Formatierung der Repräsentations-Konstante 
        Dim _presentationSettings As PresentationSettingsOfDouble

        ' Maximalwert in baseUnit
        Dim _maxValueInBaseUnit As Double

        ' Minimalwert in baseUnit
        Dim _minValueInBaseUnit As Double

        ' Inkrement in baseUnit
        Dim _incrementInBaseUnit As Double

#End Region ' Repräsentationseinheit ünd Darstellung

        ''' <summary>
        ''' The name is kept in the settings, so copies carry it along with the unit and format.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ' gibt eine sting-repräsentation aus wert + einheit
        Public Overloads Function ToString(format As String) As String
            ' Uses the caller's format and the active unit but adds no unit symbol, unlike the
            ' parameterless ToString.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function 'ToString
#End Region ' Former PresentationClasses.vb-Content

#Region "Operators"

        ' die folgende funktion erlaubt eine addition von physicalquantities in repräsentationseinheit
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Number_readonly, b As PhysicalQuantityOfDouble_Number_readonly) As PhysicalQuantityOfDoublePresentation_Number
            ' The result starts as a full copy of a, with a's settings and limits. Only the raw
            ' base-unit values are added, so presentation units play no part. For example, a at
            ' 2.0 and b at 3.0 in the base unit give 5.0 in the base unit, with no check against
            ' a's limits.
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Number(CType(a, IPhysicalQuantityOfDoublePresentation_Number_readonly))
            tmp._value += b._value
            Return tmp
        End Operator

        ' die folgende funktion erlaubt eine subtraktion von physicalquantities in repräsntationseinheit
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Number_readonly, b As PhysicalQuantityOfDouble_Number_readonly) As PhysicalQuantityOfDoublePresentation_Number
            ' Same copy-then-modify scheme as +. For example, 2.0 minus 3.0 in the base unit
            ' stores -1.0.
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Number(CType(a, IPhysicalQuantityOfDoublePresentation_Number_readonly))
            tmp._value -= b._value
            Return tmp
        End Operator

#End Region ' Operators

#Region "DeepCopy and DeepCopy In Place"
        ' Für Implementierung bitte weiter unten bei "IDeepCopy_And_DeepCopyInPlace" schauen.
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Number
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Number_readonly Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' Builds the new object through the copy constructor of the returned type, which
            ' deep-copies the settings.
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Number(CType(Me, IPhysicalQuantityOfDoublePresentation_Number_readonly))
            Return tmp
        End Function

        ' Für Implementierung bitte weiter unten bei "IDeepCopy_And_DeepCopyInPlace" schauen.
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Number)
            If target IsNot Nothing Then
                ' The value is copied field to field instead of through a base DeepCopyInPlace
                ' call.
                target._value = Me._value
                ' The value, the presentation settings, the minimum, maximum and increment are
                ' copied. A target of Nothing makes the call do
                ' nothing.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#Region "IDeepCopy_And_DeepCopyInPlace"

        Protected Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            ' CType throws InvalidCastException for an object of another type. A Nothing target
            ' casts to Nothing and is then ignored by DeepCopyInPlace.
            Dim target_ As PhysicalQuantityOfDoublePresentation_Number = CType(target, PhysicalQuantityOfDoublePresentation_Number)
            DeepCopyInPlace(target_)
        End Sub

        ''' <summary>
        ''' The interface member is private and forwards to the protected method, so derived classes
        ''' can shadow the protected one while interface callers keep reaching this path.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlaceImpl(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub
#End Region ' IDeepClone_And_DeepCopy

#End Region ' DeepCopy and DeepCopy In Place

    End Class ' PhysicalQuantityOfDoublePresentation_Number_readonly

#Region "Draft"
    ''' <summary>
    ''' Orientation counterpart of the class above with the same settings, limits and shared unit
    ''' list. Here the presentation value can be written, and conversions go through a Value
    ''' property that shadows the base one. A non-base orientation unit is cast to DerivedUnit with
    ''' CType, so a unit that is not a DerivedUnit raises InvalidCastException there.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_Orientation
        Inherits PhysicalQuantityOfDouble_Orientation

#Region "Properties"
        ' gibt oder setzt die aktive Repräsentationseinheit
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Same check against the shared unit list as in the Number class. An unknown unit
                ' throws ArgumentException and leaves the settings unchanged.
                If _presentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ' gibt die Einstellungen der Repräsentation zurück
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the stored settings object. The copy constructor and DeepCopyInPlace
                ' copy it deeply.
                Return _presentationSettings
            End Get
        End Property

        ' gibt alle mögliche Einheiten zurück
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' One dictionary per class, shared by all instances and filled in the shared
                ' constructor.
                Return _presentationUnits
            End Get
        End Property

        ' gibt oder setzt den wert in der Repräsentationseinheit
        Public Overloads Property PresentationValue As Double
            Get
                ' Goes through the Value property declared further down, not the base one, so the
                ' orientation conversion rules apply.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Unlike the Number class, a write is converted from the active unit to the base
                ' unit and stored in _value.
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ' gibt oder setzt das Format der alternativen repräsentationsonstanten
        Public Property PresentationFormat As String
            Get
                ' The format is kept in the settings, so ToString and copies pick it up.
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                ' Alternatives Format zuweisen
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ' gibt oder setzt den minimalwert in Repräsentationseinheit
        ' property um verdeckende Eigenschaften "Shadowing" in erbenden Klassen zu implementieren
        Public Overloads Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase both mean no conversion. Any other unit must
                ' belong to the Orientation quantity and is converted from the stored base-unit
                ' minimum.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        ' A unit of another quantity cannot show an orientation, so the read
                        ' fails.
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Mirror of the getter. The incoming value is turned into a base-unit number
                ' before it is stored.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ' gibt oder setzt den maximalwert in Repräsentationseinheit
        ' property um verdeckende Eigenschaften "Shadowing" in erbenden Klassen zu implementieren
        Public Overloads Property PresentationMaxValue As Double
            Get
                ' Same three-way choice as the minimum: raw for base or DefaultAndBase, converted
                ' for orientation units, otherwise InvalidCastException.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Setter counterpart, storing the maximum in the base unit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The increment follows the same conversion rules as the limits.
        ''' </summary>
        Public Overloads Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Stores the increment in the base unit after the same unit checks.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(u, DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw base-unit access that bypasses all unit checks and conversions.
        ''' </summary>
        Public Overloads Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Raw base-unit access to the maximum, with no check against the minimum.
        ''' </summary>
        Public Overloads Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Raw base-unit access to the increment.
        ''' </summary>
        Public Overloads Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region ' Properties

#Region "Methods"

        ' gibt eine sting-repräsentation aus wert + einheit
        Public Overrides Function ToString() As String
            ' Same layout as in the Number class: the formatted presentation value, a space, then
            ' the symbol of the active unit.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function 'ToString
#End Region ' Methods

#Region "Presentation"

#Region "Fields"

#End Region ' Fields

#Region "Base and Presentation"

        ' die liste steht nur einmal zur verfügung
        Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)

        ''' <summary>
        ''' Fills the shared unit list once per class before first use.
        ''' </summary>
        Shared Sub New()
            'Repräsentationseinheiten ermitteln
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

#End Region ' Base and Presentation

#Region "Constructors"
        ''' <summary>
        ''' The base part is copied through the base interface. The settings are deep-copied, and
        ''' the limits are copied as base-unit numbers.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Orientation_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Orientation_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The starting value defaults to 0.0 in the base unit. The settings start on the base unit
        ''' with the format "######0.##", and the range is unbounded unless given.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0.0, Optional minValue As Double = System.Double.NegativeInfinity,
            Optional maxValue As Double = System.Double.PositiveInfinity, Optional increment As Double = 1.0)
            MyBase.New(invalue) ' default value in base unit
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Takes its starting value from another orientation quantity through the base constructor.
        ''' The limits are still plain base-unit numbers.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_Orientation_readonly, Optional minValue As Double = System.Double.NegativeInfinity,
            Optional maxValue As Double = System.Double.PositiveInfinity, Optional increment As Double = 1.0)
            MyBase.New(invalue) 'call base constructor
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

#End Region ' Constructors

#Region "Shared Conversion-Methods"

#End Region

#End Region ' Presentation

#Region "Former PresentationClasses.vb-Content"

#Region "Fields"

#Region "Repräsentationseinheit"

        'Eigenschaften für den Namen und Formatierung der Repräsentations-Konstante 
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        ' Maximalwert
        Dim _maxValueInBaseUnit As Double

        ' Minimalwert
        Dim _minValueInBaseUnit As Double


        ' Inkrement
        Dim _incrementInBaseUnit As Double

#End Region ' Repräsentationseinheit

#End Region ' Fields

        ''' <summary>
        ''' The name is read from the settings object.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ' gibt eine sting-repräsentation aus wert in der aktiven einheit
        Public Overloads Function ToString(format As String) As String
            ' Formats the value in the active unit with the caller's format, without a unit
            ' symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function 'ToString

#End Region ' Former PresentationClasses.vb-Content

#Region "Operators"

        ' die folgende funktion erlaubt eine addition von physicalquantities in repräsentationseinheit
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Orientation, b As PhysicalQuantityOfDouble_Orientation_readonly) As PhysicalQuantityOfDoublePresentation_Orientation
            ' Copies a, including its settings and limits, then adds b's raw base-unit value. For
            ' example, 90.0 plus 45.0 stores 135.0 in the base unit, with no check against a's
            ' limits.
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Orientation(CType(a, IPhysicalQuantityOfDoublePresentation_Orientation_readonly))
            tmp._value += b._value
            Return tmp
        End Operator

        ' die folgende funktion erlaubt eine subtraktion von physicalquantities in repräsntationseinheit
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Orientation, b As PhysicalQuantityOfDouble_Orientation_readonly) As PhysicalQuantityOfDoublePresentation_Orientation
            ' Copies a, then subtracts b's raw base-unit value. For example, 90.0 minus 45.0
            ' stores 45.0.
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Orientation(CType(a, IPhysicalQuantityOfDoublePresentation_Orientation_readonly))
            tmp._value -= b._value
            Return tmp
        End Operator

#End Region ' Operators

#Region "Get & Set Value (Base and Derived Modifications)"
        ' getter methode
        Public Shadows Property Value(u As UnitsEnum) As Double
            Get
                ' falls entspricht basiseinheit oder defaultunit, return _value
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                ' sonst (falls abgeleitete einheit)
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' For any unit other than the base unit or DefaultAndBase, the unit must belong to
                ' the Orientation quantity and is cast to DerivedUnit for the conversion. Other
                ' quantities raise NotImplementedException here, whereas the limit properties
                ' raise InvalidCastException.
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                    Dim du As DerivedUnit = CType(pu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException()
                End If
            End Get
            Set(Value As Double)
                ' falls entspricht basiseinheit oder defaultunit, _value direkt setzen
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' Base unit or DefaultAndBase: the given number is stored as is.
                    _value = Value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                        Dim du As DerivedUnit = CType(pu, DerivedUnit)
                        ' Converts the displayed value to the internal base-unit value before
                        ' storing it, so PresentationValue and the operators always work on
                        ' base-unit numbers.
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If

            End Set
        End Property
#End Region ' Get & Set value (Base and Derived Modifications)

#Region "DeepCopy and DeepCopy In Place"
        ''' <summary>
        ''' Produces an independent object through the copy constructor, with its own settings copy.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Orientation
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Orientation Then
                Throw New Exception("wrong DeepCopy called")
            End If
            Dim tmp As New PhysicalQuantityOfDoublePresentation_Orientation(CType(Me, IPhysicalQuantityOfDoublePresentation_Orientation_readonly))
            Return tmp
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Orientation)
            If target IsNot Nothing Then
                ' The base class copies its own part into the same target first. The calls below
                ' then overwrite only the presentation fields declared in this class.
                MyBase.DeepCopyInPlace(target)
                ' The base part is copied first, then the presentation settings, then the minimum,
                ' maximum and increment. A target of
                ' Nothing is ignored.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#Region "IDeepCopy_And_DeepCopyInPlace"

#End Region ' IDeepClone_And_DeepCopy
#End Region ' DeepCopy and DeepCopy In Place

    End Class ' PhysicalQuantityOfDoublePresentation_Orientation
#End Region ' Draft
#End Region ' Class PhysicalQuantityOfDoublePresentation

End Namespace ' Elribex.Foundation.Basics.PhysicalQuantities
