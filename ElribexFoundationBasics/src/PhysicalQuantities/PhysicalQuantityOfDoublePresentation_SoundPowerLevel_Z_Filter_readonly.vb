' Wraps a sound power level quantity (Z filter) with display settings (active unit, name and
' number format) and with a lower bound, an upper bound and an increment, which are all stored in
' the base unit. The Presentation* properties convert these stored numbers to or from the active
' unit on each access. The two shared conversion functions are the only path between base and
' display units: each looks up the unit instance, rejects a unit of another quantity with
' InvalidCastException, and lets a DerivedUnit do the arithmetic while any other unit passes the
' number through. The value cannot be set through PresentationValue; the + and - operators and
' DeepCopy instead return a new PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
' built from this instance. Constructors must assign _presentationSettings before any instance
' conversion, because the active unit is read from it.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities


    ''' <summary>
    ''' Mit dieser Klasse soll für alle benötigten physikalischen Größen eine Möglichkeit zur Darstellung 
    ''' dieser in bestimmte Einheit geschaffen werden.
    ''' Die Klasse stellt weiterhin die Möglichkeit dar, eine Begrenzung anzugeben, die beim Anzeigen nicht 
    ''' unterschritten bzw. überschritten werden darf.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Fields"

        ''' <summary>
        ''' Aktuell eingestellte Einheit der Klasse
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                ' The active unit is kept in _presentationSettings rather than in a field of this
                ' class, so it is whatever that settings object currently holds.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Only units that are keys of the shared unit dictionary are accepted; any other
                ' value throws ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Holds the active unit, the display format and the name. While this is Nothing, every
        ''' access that reads PresentationUnit fails with a NullReferenceException.
        ''' </summary>
        Protected _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Returns the stored settings object itself, not a copy; the copying constructors read
        ''' this from their source and store the result of its DeepCopy.
        ''' </summary>
        Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Shared by all instances and filled once from _unitsystem.GetDictionary when the class is
        ''' initialized; it is the set of units the PresentationUnit setter accepts and the source
        ''' of the symbol that ToString appends.
        ''' </summary>
        Private Shared _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary

        ''' <summary>
        ''' Shadows the inherited member of the same name and hands out the shared dictionary.
        ''' </summary>
        Public Shadows ReadOnly Property PresentationUnits() As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Direkter Zugriff auf den Wert in der aktuell eingestellten Einheit
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                ' The stored base-unit value is converted into the active unit by the inherited
                ' Value(u).
                Return Me.Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' The setter never changes the value and always throws; a changed quantity is
                ' obtained from the + and - operators, which return a new object.
                Throw New MemberAccessException()
            End Set
        End Property

        ''' <summary>
        ''' Direkter Zugriff auf das Format des aktuell angezeigten Wertes
        ''' </summary>
        Public Property PresentationFormat() As String
            Get
                ' The format string is passed unchanged to Double.ToString by ToString(); with the
                ' default "######0.##", 85.456 prints as 85.46 and 0.5 prints as 0.5.
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Bounds and increment are kept in the base unit. Switching PresentationUnit therefore
        ''' changes what the Presentation* properties return, while the stored numbers stay the
        ''' same.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Private _incrementInBaseUnit As Double

        Public Property PresentationMinValue() As Double
            Get
                ' Converted with the current active unit; with a non-derived unit of this quantity
                ' the number comes back unchanged, so a stored -10 reads as -10.
                Return Me.ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                ' The given number is taken as being in the active unit and is stored in the base
                ' unit; an active unit of another quantity throws InvalidCastException before
                ' anything is stored.
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue() As Double
            Get
                Return Me.ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement() As Double
            Get
                ' The increment goes through the same conversion function as the bounds and the
                ' value.
                Return Me.ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' The three base-unit accessors read and write the fields directly, with no unit lookup;
        ''' the copy constructor reads a source's bounds through the matching members.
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


#End Region 'Fields

#Region "Methods"


        Public Overloads Overrides Function ToString() As String
            ' Joins the value in the active unit, formatted with PresentationFormat, a space and
            ' the unit symbol from the shared dictionary; for example, a value of 85.456 with the
            ' default format gives "85.46", a space and the symbol.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Constructors..."


        ''' <summary>
        ''' Kopiert eine 
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly)
            ' The base constructor takes the value from the source. The settings come from the
            ' source's DeepCopy rather than from its own object, and the three base-unit numbers
            ' are taken as they are.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        ''' <summary>
        ''' The quantity starts in its base unit, with the given name and the default format
        ''' "######0.##". Omitted bounds leave the range open from negative to positive infinity,
        ''' and an omitted increment is 1.
        ''' </summary>
        Public Sub New(
                        name As String,
                        valueInBaseUnit As Double,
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
        ''' Same as the previous constructor, except that the base part takes its value from another
        ''' sound power level quantity instead of a number.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value, bounds and increment are all given in the active unit of the passed settings.
        ''' The value is converted through the shared function with that unit, because MyBase.New
        ''' runs before _presentationSettings can be assigned.
        ''' </summary>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                ' The settings are assigned first because the three following conversions read the
                ' active unit through _presentationSettings; for a non-derived unit, a minimum of
                ' 40 is stored as 40.
                _presentationSettings = presentationSettings.DeepCopy
                _maxValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = Me.ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = Me.ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

#End Region 'Constructors


#Region "Base Unit Conversion"

        ''' <summary>
        ''' Konvertiert einen Wert zur Präsentation in den Basiswert für Berechnungen. Beispiel: Gradzahl in Bogenmaß
        ''' </summary>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            ' Uses this instance's active unit, so it can only be called after
            ' _presentationSettings is set.
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Konvertiert einen Wert zur Präsentation in den Basiswert für Berechnungen. Beispiel: Gradzahl in Bogenmaß
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As Units.UnitsEnum, presentationValue As Double) As Double
            ' Each call fetches the unit instance and checks that it belongs to
            ' SoundPowerLevel_Z_Filter; a unit of any other quantity throws InvalidCastException.
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
                Dim _returnValue As Double
                ' A DerivedUnit does its own display-to-internal arithmetic. Any other unit of
                ' this quantity is treated like the base unit, so 80 in gives 80 out.
                If TypeOf u Is Units.DerivedUnit Then
                    _returnValue = DirectCast(u, Units.DerivedUnit).ConvertDisplayedToInternal(presentationValue)
                Else
                    _returnValue = presentationValue
                End If
                Return _returnValue
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen Wert von der Basiseinheit in den für die Anzeige, bzw. 
        ''' die Umrechnung eingegebenen gerechneten Wert um.
        ''' Beispiel: Bogenmaß in Gradzahl
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            ' The inverse of the instance conversion above; it likewise depends on
            ' _presentationSettings being set.
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Konvertiert einen Wert von der Basiseinheit in den für die Anzeige, bzw. 
        ''' die Umrechnung eingegebenen gerechneten Wert um.
        ''' Beispiel: Bogenmaß in Gradzahl
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As Units.UnitsEnum, baseValue As Double) As Double
            ' Same unit lookup and quantity check as the other direction, failing with
            ' InvalidCastException for a unit of another quantity.
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
                Dim _returnValue As Double
                If TypeOf u Is Units.DerivedUnit Then
                    ' ConvertInternalToDisplayed is the inverse of the ConvertDisplayedToInternal
                    ' call used for input; non-derived units return baseValue unchanged.
                    _returnValue = DirectCast(u, Units.DerivedUnit).ConvertInternalToDisplayed(baseValue)
                Else
                    _returnValue = baseValue
                End If
                Return _returnValue
            Else
                Throw New InvalidCastException
            End If
        End Function

#End Region

        ''' <summary>
        ''' Direkter Zugriff auf den Namen des physikalischen Wertes
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                ' The name lives in the settings object, so it comes from whichever settings this
                ' instance holds.
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formatiert die Ausgabe mit den in der Klassendeklaration enthaltenen Parametern
        ''' </summary>
        Public Overloads Function ToString(ByVal format As String) As String
            ' Unlike ToString(), this formats only the number, with the caller's format and no
            ' unit symbol; for example, format "0.0" on 85.46 gives "85.5".
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function


        ''' <summary>
        ''' Neither operand is changed. The result is a copy of a, built as
        ''' PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter, and b's internal value is
        ''' added to the copy's base-unit value, so 80 plus 3 gives 83.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
            Dim _r As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(a)
            _r._value += b._value
            Return _r
        End Operator

        ''' <summary>
        ''' Works like +, but subtracts b's internal value from the copy, so 80 minus 3 gives 77.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
            Dim _r As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(a)
            _r._value -= b._value
            Return _r
        End Operator

#Region "IDeepCloneable"

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
            ' The exact-type check makes a subclass that has no DeepCopy of its own throw here
            ' instead of returning an object of the wrong type.
            If Not Me.GetType Is GetType(PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly) Then Throw New Exception("wrong DeepCopy called")
            ' The copy is returned as
            ' PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter, not as this readonly
            ' type.
            Dim _returnvalue As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(Me)
            Return _returnvalue
        End Function

        ''' <summary>
        ''' The value, the presentation settings, min, max and increment are copied. A Nothing
        ''' target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter)
            If Not target Is Nothing Then
                ' The fields are written on the target directly. The target's settings object is
                ' passed to DeepCopyInPlace, not replaced.
                target._value = _value
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' DirectCast throws InvalidCastException for a target of any other type; a Nothing
            ' target passes the cast and is then ignored.
            DeepCopyInPlace(DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter))
        End Sub


#End Region

#End Region 'Methods

    End Class

End Namespace
