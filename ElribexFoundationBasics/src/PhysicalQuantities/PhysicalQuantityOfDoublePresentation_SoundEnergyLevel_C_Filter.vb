Option Explicit On
Option Strict On
Option Infer Off

Imports System.ComponentModel.DataAnnotations
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' Entroid klasse für Double version einer physikalischen Größe
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly


#Region "properties"

        ''' <summary>
        ''' Enum der aktuellen darzustellenden Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only units listed in PresentationUnits are accepted. On an unknown unit the
                ' exception is raised and the active unit stays unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property


        ''' <summary>
        ''' ReadOnly Einstellungen welche Displayeinheiten zur Verfügung stehen und in welchem Format diese als String dargestellt werden
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble _
                            Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property


        ''' <summary>
        ''' Definiert an welche Displayeinheiten zur Verfügung stehen und welches Kürzel Sie in der Darstellung haben
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) _
                            Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property


        ''' <summary>
        ''' Wert der physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationValue
            Get
                ' Reads through Value(unit), so the same unit rules and exceptions apply.
                Return Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' Unlike the read-only A-filter type, the value can be written here. It is read in
                ' the active unit and stored in the base unit.
                Me.Value(PresentationUnit) = value
            End Set
        End Property


        ''' <summary>
        ''' Formatstring in dem die physikalische Größe als String repräsentiert werden kann
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property


        ''' <summary>
        ''' Minimum der Physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationMinValue
            Get
                ' The base unit and DefaultAndBase need no conversion. Any other unit must be a
                ' DerivedUnit of SoundEnergyLevel_C_Filter; a unit of another quantity throws
                ' InvalidCastException.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' The value is read in the unit that is active at the time of the call, so set
                ' PresentationUnit before the limits. The stored limit is always kept in the base
                ' unit.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        _minValueInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Maximum der physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationMaxValue
            Get
                ' Follows the same unit rules as PresentationMinValue, with the result converted
                ' from the base unit on every read.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Read in the active unit and stored in the base unit, as for the minimum.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        _maxValueInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Anzezeig -Schrittweite der physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.PresentationIncrement
            Get
                ' Uses the same unit rules as the limits; the stored step is in the base unit.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        _incrementInBaseUnit = dunit2.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Minimum der Physikalischen Größe in der Basiseinheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.MinValueInBaseUnit
            Get
                ' Returns the raw base-unit limit, with no conversion and no check against the
                ' maximum.
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property


        ''' <summary>
        ''' Maximum der physikalischen Größe in der Basiseinheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property


        ''' <summary>
        ''' Anzeigeschrittweite der physikalischen Größe in der Basiseinheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property


#End Region


#Region "Conversion, Object, String"

        ''' <summary>
        ''' Gibt den Wert in der gerade aktiven Displayeinheit als String formattiert zurück
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            ' The active unit must be a key of PresentationUnits for the symbol lookup, which the
            ' PresentationUnit setter ensures.
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function


        ''' <summary>
        ''' Runs once per type before first use, so all instances share one unit dictionary from
        ''' _unitsystem.
        ''' </summary>
        Shared Sub New()
            'Initialisieren der Einheiten
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

#End Region


#Region "ctor"

        ''' <summary>
        ''' ctor erstellt deepcopy von vorhandener Eigenschaft
        ''' </summary>
        ''' <param name="sourceObject"></param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are taken through DeepCopy instead of sharing the source's reference,
            ' and the limits are copied as plain Doubles. sourceObject must not be Nothing.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        ''' <summary>
        ''' Erzeugt eine physical quantity mit den angegebenen Werten.
        ''' </summary>
        ''' <param name="iname">Name der physikalischen Größe</param>
        ''' <param name="invalue">Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="minValue">Minimaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="maxValue">Maximaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="increment">Anzeigeschrittweite der physikalischen Größe in der Basiseinheit</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal iname As String,
                       Optional ByVal invalue As Double = 0,
                       Optional ByVal minValue As Double = double.NegativeInfinity,
                       Optional ByVal maxValue As Double = double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)
            MyBase.New(invalue)
            ' New settings start in the base unit with the format "######0.##", so 63.456 prints
            ' as "63.46" and 0 as "0". The infinite limit defaults mean unbounded, and the default
            ' step 1 and default value 0 are in the base unit.
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter._baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub


        ''' <summary>
        ''' Erzeugt eine physical quantity mit den angegebenen Werten.
        ''' </summary>
        ''' <param name="iname">Name der physikalischen Größe</param>
        ''' <param name="invalue">Wert der physikalischen Größe</param>
        ''' <param name="minValue">Minimaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="maxValue">Maximaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="increment">Anzeigeschrittweite der physikalischen Größe in der Basiseinheit</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal iname As String,
                       ByVal invalue As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly,
                       Optional ByVal minValue As Double = double.NegativeInfinity,
                       Optional ByVal maxValue As Double = double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)
            MyBase.New(invalue)
            ' Uses the same defaults as the Double overload; the value comes from the given
            ' quantity through the base constructor.
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter._baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub


#End Region


#Region "interfaces"

        ''' <summary>
        ''' Rückgabe des eingestellten Namens
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property


        ''' <summary>
        ''' Gibt den Wert in der gerade aktiven Einheit als String formattiert zurück
        ''' </summary>
        ''' <param name="format">Formatstring</param>
        ''' <returns>Formatierter String</returns>
        ''' <remarks></remarks>
        Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.ToString
            ' Gives the number only, without the unit symbol, and uses the given format instead of
            ' PresentationFormat.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function


        ''' <summary>
        ''' Addition einer Zahlenwertgröße auf eine physikalische Größe
        ''' </summary>
        ''' <param name="a">Addend 1, physikalische Größe</param>
        ''' <param name="b">Addend 2, Zahlenwertgröße der selben Art</param>
        ''' <returns>Summe, physikalische Größe</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
            ' Returns a new quantity built from a, which stays unchanged. The bonus is added to
            ' the base-unit value, e.g. 60 plus 3 gives 63, and the limits are not applied.
            Dim sum As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(a)
            sum._value += b._value
            Return sum
        End Operator


        ''' <summary>
        ''' Subtraktion einer Zahlenwertgröße auf eine physikalische Größe
        ''' </summary>
        ''' <param name="a">Minuend, physikalische Größe</param>
        ''' <param name="b">Subtrahend, Zahlenwertgröße der selben Art</param>
        ''' <returns>Differenz, physikalische Größe</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
            ' Subtracts the bonus in the base unit: 60 minus 3 gives 57, returned in a new
            ' quantity while a stays unchanged.
            Dim difference As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(a)
            difference._value -= b._value
            Return difference
        End Operator


        ''' <summary>
        ''' Wert der physikalischen Größe in der Basiseinheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Property Value As Double
            Get
                ' Returns the raw base-unit value, with no unit conversion and no check against
                ' min or max.
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property


        ''' <summary>
        ''' Wert der physikalischen Größe in der angegebenen Einheit
        ''' </summary>
        ''' <param name="u">Einheit</param>
        ''' <remarks></remarks>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase return the stored value unconverted. Any other
                ' unit must belong to SoundEnergyLevel_C_Filter. Unlike the limit properties, a
                ' unit of another quantity raises NotImplementedException here, not
                ' InvalidCastException.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        ' CType requires a DerivedUnit. A unit of this quantity that is neither
                        ' the base unit nor derived throws InvalidCastException here.
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        Return dunit2.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' The value is taken in unit u and stored in the base unit, with the same unit
                ' rules and exceptions as the getter.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim dunit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If dunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Dim dunit2 As DerivedUnit = CType(dunit, DerivedUnit)
                        _value = dunit2.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' Erstellt eine tiefe Kopie der physikalischen Größe
        ''' </summary>
        ''' <returns>Kopie</returns>
        ''' <remarks></remarks>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter Then Throw New Exception("wrong DeepCopy called")
            ' The copy constructor takes the value, settings and limits from Me. Because the
            ' method is Shadows, a call through a base-class reference reaches the base DeepCopy
            ' instead.
            Dim copy As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(Me)
            Return copy
        End Function


        ''' <summary>
        ''' Kopiert Wert und Anzeigeeinstellungen in ein vorhandenes Objekt
        ''' </summary>
        ''' <param name="target">Zielobjekt</param>
        ''' <remarks></remarks>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter)
            If Not target Is Nothing Then
                ' The base class copies its part first, and then the settings are copied into the
                ' target's existing settings object. Min, max and increment are copied as well, and
                ' a Nothing target is ignored.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub


#End Region

    End Class
End Namespace
