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
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly, IDeepCloneAndDeepCopy


#Region "properties"

        ''' <summary>
        ''' Enum der aktuellen darzustellenden Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only units listed in PresentationUnits are accepted. On an unknown unit the
                ' exception is raised and the active unit stays as it was.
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
                            Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property


        ''' <summary>
        ''' Definiert an welche Displayeinheiten zur Verfügung stehen und welches Kürzel Sie in der Darstellung haben
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) _
                            Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property


        ''' <summary>
        ''' Gibt den Wert in der gerade aktiven Einheit zurück
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationValue
            Get
                ' This reads through the default indexer of the base class with the active unit,
                ' giving the base-unit value converted to PresentationUnit.
                Return Me(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' This presentation type is read-only. Writing the value always throws
                ' MemberAccessException, so PresentationValue can only be read.
                Throw New System.MemberAccessException
            End Set
        End Property


        ''' <summary>
        ''' Formatstring in dem die physikalische Größe als String repräsentiert werden kann
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationFormat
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
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationMinValue
            Get
                ' The limit is converted on every read. The result follows the current
                ' PresentationUnit while the stored limit does not change.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                ' The value is read in the unit that is active at the time of the call, so set
                ' PresentationUnit before the limits. The stored limit stays in the base unit, and
                ' later unit changes only alter what the getter returns.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Maximum der physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Anzezeig -Schrittweite der physikalischen Größe in der gerade aktiven Einheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property


        ''' <summary>
        ''' Minimum der Physikalischen Größe in der Basiseinheit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.MinValueInBaseUnit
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
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.MaxValueInBaseUnit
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
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.IncrementInBaseUnit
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
            ' The unit symbol is looked up by the active unit, so that unit must be a key of
            ' PresentationUnits, as the PresentationUnit setter ensures.
            Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
        End Function


        ''' <summary>
        ''' Runs once per type before first use, so all instances share the same unit dictionary
        ''' from _unitsystem.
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
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are taken through DeepCopy instead of sharing the source's reference,
            ' and the limits are plain Doubles copied as they are. sourceObject must not be
            ' Nothing.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        ''' <summary>
        ''' Erzeugt eine physical quantity mit den angegebenen Werten.
        ''' </summary>
        ''' <param name="name">Name der physikalischen Größe</param>
        ''' <param name="valueInBaseUnit">Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="minValueInBaseUnit">Minimaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="maxValueInBaseUnit">Maximaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="incrementInBaseUnit">Anzeigeschrittweite der physikalischen Größe in der Basiseinheit</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As Double,
                       Optional ByVal minValueInBaseUnit As Double = double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            ' New settings start in the base unit. The format "######0.##" prints at least one
            ' integer digit and up to two decimals, without trailing zeros: 63.456 gives "63.46",
            ' 63.4 gives "63.4" and 0 gives "0".
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly._baseunit.UnitsEnum, name, "######0.##")
            ' The infinite defaults leave the range unbounded, and the default step of 1 is in the
            ' base unit.
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Erzeugt eine physical quantity mit den angegebenen Werten.
        ''' </summary>
        ''' <param name="name">Name der physikalischen Größe</param>
        ''' <param name="valueInBaseUnit">Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="minValueInBaseUnit">Minimaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="maxValueInBaseUnit">Maximaler Wert der physikalischen Größe in der Basiseinheit</param>
        ''' <param name="incrementInBaseUnit">Anzeigeschrittweite der physikalischen Größe in der Basiseinheit</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly,
                       Optional ByVal minValueInBaseUnit As Double = double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            ' Uses the same defaults as the Double overload; only the value is taken from the
            ' given quantity, by the base constructor.
            _presentationSettings = New PresentationSettingsOfDouble(PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly._baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub


        ''' <summary>
        ''' Erzeugt eine physical quantity mit den angegebenen Werten.
        ''' </summary>
        ''' <param name="presentationSettings">Anzeigeeinstellungen mit Einheit und Format</param>
        ''' <param name="valueInPresentationUnit">Wert der physikalischen Größe in der Anzeigeeinheit, die in presentationSettings angegeben wird.</param>
        ''' <param name="minValueInPresentationUnit">Minimaler Wert der physikalischen Größe in der Anzeigeeinheit, die in presentationSettings angegeben wird</param>
        ''' <param name="maxValueInPresentationUnit">Maximaler Wert der physikalischen Größe in der Anzeigeeinheit, die in presentationSettings angegeben wird</param>
        ''' <param name="incrementInPresentationUnit">Anzeigeschrittweite der physikalischen Größe in der Anzeigeeinheit, die in presentationSettings angegeben wird</param>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                       ByVal valueInPresentationUnit As Double,
                       Optional ByVal minValueInPresentationUnit As Double = double.NegativeInfinity,
                       Optional ByVal maxValueInPresentationUnit As Double = double.PositiveInfinity,
                       Optional ByVal incrementInPresentationUnit As Double = 1)
            ' The value is converted with the unit taken from presentationSettings because the
            ' base constructor runs before any field of this instance is set. The instance
            ' conversion reads PresentationUnit and cannot be used yet.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                ' These conversions read PresentationUnit, which comes from _presentationSettings.
                ' The settings must therefore be assigned on the line above first, or the
                ' conversions would run without settings.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

#End Region


#Region "conversion baseunit disp"

        ''' <summary>
        ''' Konvertiert einen Wert in PresentationUnit in Basiseinheit
        ''' </summary>
        ''' <param name="presentationValue">Zu konvertierender Wert in Anzeigeeinheit</param>
        ''' <returns>Wert in Basiseinheit</returns>
        ''' <remarks></remarks>
        Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function


        ''' <summary>
        ''' Konvertiert einen Wert in PresentationUnit in Basiseinheit
        ''' </summary>
        ''' <param name="presentationUnit">Anzeigeeinheit </param>
        ''' <param name="presentationValue">Zu konvertierender Wert in Anzeigeeinheit</param>
        ''' <returns>Umgerechneter Wert</returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As UnitsEnum, ByVal presentationValue As Double) As Double
            ' The unit must belong to SoundEnergyLevel_A_Filter, otherwise InvalidCastException is
            ' thrown. A unit that is not a DerivedUnit is treated as the base unit, and the value
            ' passes through unchanged.
            Dim target As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If target.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                Dim derivedUnit As DerivedUnit = TryCast(target, DerivedUnit)
                If Not derivedUnit Is Nothing Then
                    Return derivedUnit.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function


        ''' <summary>
        ''' Konvertiert einen Wert in Basiseinheit in einen Wert in PresentationUnit
        ''' </summary>
        ''' <param name="baseValue">Zu konvertierender Wert in Anzeigeeinheit</param>
        ''' <returns>Wert in Anzeigeeinheit</returns>
        ''' <remarks></remarks>
        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function


        ''' <summary>
        ''' Konvertiert einen Wert in Basiseinheit in einen Wert in PresentationUnit
        ''' </summary>
        ''' <param name="presentationUnit">Anzeigeeinheit </param>
        ''' <param name="baseValue">Zu konvertierender Wert in Anzeigeeinheit</param>
        ''' <returns>Umgerechneter Wert in Anzeigeeinheit</returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As UnitsEnum, ByVal baseValue As Double) As Double
            ' This mirrors the conversion to the base unit, with the same quantity check and the
            ' same pass-through for a non-derived unit. Both directions therefore accept exactly
            ' the same units.
            Dim target As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If target.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                Dim derivedUnit As DerivedUnit = TryCast(target, DerivedUnit)
                If Not derivedUnit Is Nothing Then
                    Return derivedUnit.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

#End Region


#Region "interfaces"

        ''' <summary>
        ''' Rückgabe des eingestellten Namens
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.Name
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
        Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.ToString
            ' Unlike ToString(), this gives the number only, without the unit symbol, and formats
            ' it with the given format instead of PresentationFormat.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function


        ''' <summary>
        ''' Addition einer Zahlenwertgröße auf eine physikalische Größe
        ''' </summary>
        ''' <param name="a">Addend 1, physikalische Größe</param>
        ''' <param name="b">Addend 2, Zahlenwertgröße der selben Art</param>
        ''' <returns>Summe, physikalische Größe</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            ' Returns a new writable quantity built from a; a itself is not changed. The bonus is
            ' added to the base-unit value directly, e.g. 60 plus a bonus of 3 gives 63 in the
            ' base unit. No check against the min or max limit is made here.
            Dim sum As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(a)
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
        Public Overloads Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            ' Works like addition with the bonus subtracted: 60 minus 3 gives 57 in the base unit.
            ' The result is a new writable quantity, and a stays unchanged.
            Dim difference As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(a)
            difference._value -= b._value
            Return difference
        End Operator


        ''' <summary>
        ''' Erstellt eine tiefe Kopie der physikalischen Größe
        ''' </summary>
        ''' <returns>Kopie</returns>
        ''' <remarks></remarks>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            ' The copy is of the writable type even when called on this read-only type. Because
            ' the method is Shadows, a call through a base-class reference reaches the base
            ' DeepCopy instead.
            Dim copy As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(Me)
            Return copy
        End Function


        ''' <summary>
        ''' Kopiert Wert und Anzeigeeinstellungen in ein vorhandenes Objekt
        ''' </summary>
        ''' <param name="target">Zielobjekt</param>
        ''' <remarks></remarks>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter)
            ' A Nothing target is ignored without error. The value, the presentation settings,
            ' min, max and increment are copied.
            If Not target Is Nothing Then
                target._value = _value
                ' The settings are copied into the target's existing settings object instead of
                ' replacing its reference.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub


        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType throws InvalidCastException for a target of another type. Nothing passes
            ' through and is then ignored by the overload.
            Dim targetQuantity As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter)
            DeepCopyInPlace(targetQuantity)
        End Sub


#End Region


    End Class
End Namespace
