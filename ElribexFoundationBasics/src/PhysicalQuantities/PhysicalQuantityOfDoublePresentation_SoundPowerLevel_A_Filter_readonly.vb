Imports Elribex.Foundation.Basics.PropertiesAndDescriptions
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
    ''' <summary>
    ''' Read-only view of an A-weighted sound power level with a display unit, name, format and
    ''' limits. The value and the limits are stored in the base unit and converted to the active
    ''' presentation unit on every read.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Einheit"

        ''' <summary>
        ''' Einheit für Darstellung.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, so a change made through
                ' PresentationSettings changes it too, without the check in the setter below.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only units listed in the shared dictionary are accepted. Any other unit throws
                ' ArgumentException, and the settings keep their previous unit.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Darstellungsparameter (Einheit, Name, ...).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the stored settings object itself, so changes made through it act on
                ' this instance.
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Dictionary mit allen zulässigen Einheiten.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' One dictionary is shared by all instances. It is filled once in the shared
                ' constructor.
                Return _presentationUnits
            End Get
        End Property

#End Region

#Region "Wert für die Präsentation"

        ''' <summary>
        ''' Wert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationValue As Double
            Get
                ' Read through the default indexer with the active unit, so the result follows
                ' PresentationUnit.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Always throws, so on this type the value cannot be set through the presentation
                ' unit.
                Throw New MemberAccessException
            End Set
        End Property

#End Region

#Region "Format für die Präsentation"

        ''' <summary>
        ''' Format für numerisches Format im ToString.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#Region "Minimalwert, Maximalwert, Schrittweite"

#Region "Minimalwert für Präsentationseinheit"

        ''' <summary>
        ''' Minimalwert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationMinValue As Double
            Get
                ' Converted on each read with the active unit. Changing PresentationUnit changes
                ' the result while the stored limit stays the same.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                ' The value is read in the unit active at the time of the call. Changing the unit
                ' afterwards does not reconvert the stored limit.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

#End Region

#Region "Maximalwert für Präsentationseinheit"

        ''' <summary>
        ''' Maximalwert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

#End Region

#Region "Schrittweite für Präsentationseinheit"

        ''' <summary>
        ''' Schrittweite in dem entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationIncrement As Double
            Get
                ' The increment passes through the same conversion as the minimum and maximum.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

#End Region

#Region "Minimalwert in Basiseinheit"

        ''' <summary>
        ''' Minimalwert in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double
            Get
                ' Raw base-unit value. Neither this setter nor the maximum setter checks that the
                ' minimum stays below the maximum.
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Maximalwert in Basiseinheit"

        ''' <summary>
        ''' Maximalwert in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Schrittweite in Basiseinheit"

        ''' <summary>
        ''' Schrittweite in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#End Region

#Region "ToString"

        ''' <summary>
        ''' gibt den Messwert-Inhalt als String zurück (in Displayed-Units + Displayed-Format)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            ' With the default format "######0.##", 85.456 shows as "85.46" and 85 as "85",
            ' followed by a space and the unit symbol. The dictionary lookup throws
            ' KeyNotFoundException if the active unit is not a key.
            Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits(PresentationUnit).UnitSymbol}"

        End Function

#End Region

#Region "Ctor"

        ''' <summary>
        ''' Runs once per type before the first instance or shared member is used, so every instance
        ''' sees the same unit dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' ParameterOfDouble als Kopie des Quell-Objekts.
        ''' </summary>
        ''' <param name="sourceObject">Quell-Objekt, dessen Inhalt übernommen werden soll.</param>
        ''' <remarks></remarks>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly)
            ' The base constructor takes the value from the source. The settings are taken through
            ' DeepCopy rather than by sharing the source's reference.
            MyBase.New(sourceObject)
            '-- Presentation
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            '-- Limits
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            ' The limits are already in the base unit, so they are copied without conversion.
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' ParameterOfDouble mit  Namen.
        ''' </summary>
        ''' <param name="name">Anzeigename des Parameters.</param>
        ''' <param name="valueInBaseUnit"></param>
        ''' <param name="minValueInBaseUnit">Untergrenze des Wertes ( Defalt:= -Infinity ).</param>
        ''' <param name="maxValueInBaseUnit">Obergrenze des Wertes ( Defalt:= +Infinity ).</param>
        ''' <param name="incrementInBaseUnit">Schrittweite des Wertes ( Defalt:= 1 ).</param>
        Public Sub New(ByVal name As String,
                       valueInBaseUnit As Double,
                       Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)

            ' The settings start with the base unit active, so presentation and base values match
            ' until PresentationUnit is changed.
            MyBase.New(valueInBaseUnit)

            '-- Presentation
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            '-- Limits
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            ' The limits are stored unchecked: the minimum may exceed the maximum and the
            ' increment may be zero or negative.
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' ParameterOfDouble mit  Namen.
        ''' </summary>
        ''' <param name="name">Anzeigename des Parameters.</param>
        ''' <param name="valueInBaseUnit"></param>
        ''' <param name="minValueInBaseUnit">Untergrenze des Wertes ( Defalt:= -Infinity ).</param>
        ''' <param name="maxValueInBaseUnit">Obergrenze des Wertes ( Defalt:= +Infinity ).</param>
        ''' <param name="incrementInBaseUnit">Schrittweite des Wertes ( Defalt:= 1 ).</param>
        Public Sub New(ByVal name As String,
                       valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly,
                       Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInBaseUnit As Double = 1)

            ' Same as the overload above, except that the base constructor takes the value from an
            ' existing quantity.
            MyBase.New(valueInBaseUnit)

            '-- Presentation
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            '-- Limits
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' ParameterOfDouble mit Startwert und Namen.
        ''' </summary>
        ''' <param name="presentationSettings">Darstellungsparameter (Einheit, Name, ...).</param>
        ''' <param name="valueInPresentationUnit"></param>
        ''' <param name="minValueInPresentationUnit"></param>
        ''' <param name="maxValueInPresentationUnit"></param>
        ''' <param name="incrementInPresentationUnit"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                       ByVal valueInPresentationUnit As Double,
                       Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                       Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                       Optional ByVal incrementInPresentationUnit As Double = 1)

            ' The shared overload is needed here because _presentationSettings is not yet
            ' assigned. The value is converted with the unit from the argument.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings Is Nothing Then

                Return
            End If

            '-- Presentation
            Me._presentationSettings = presentationSettings.DeepCopy

            '-- Limits
            Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            ' Like the maximum above, this uses the instance overload, which reads the active unit
            ' from _presentationSettings, so it must stay after that field is assigned.
            Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End Sub

#Region "Convert that value to presentation unit"

        ''' <summary>
        ''' Konvertierung Ausgabewert.
        ''' </summary>
        ''' <param name="presentationValue">Wert, wie er am Aktuator angelegt wird.</param>
        ''' <returns></returns>
        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double

            ' Uses the unit active at the moment of the call.
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Konvertierung vom Ausgabewert.
        ''' </summary>
        ''' <param name="presentationUnit">Einheit des Ausgabewertes.</param>
        ''' <param name="presentationValue">Ausgabwert.</param>
        ''' <returns></returns>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double

            ' Only units of the A-weighted sound power level quantity are accepted. A derived unit
            ' converts the value; any other unit of this quantity is treated as the base unit.
            Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_A_Filter Then
                ' TryCast gives Nothing instead of throwing when the unit is not a DerivedUnit.
                Dim destinationAsDerivedUnit As DerivedUnit = TryCast(DestinationUnit, DerivedUnit)
                If destinationAsDerivedUnit IsNot Nothing Then

                    Return destinationAsDerivedUnit.ConvertDisplayedToInternal(presentationValue)

                End If

                Return presentationValue
            End If

            ' Reached for a unit of another quantity.
            Throw New InvalidCastException
        End Function

        ''' <summary>
        ''' Konvertierung Präsentationswert.
        ''' </summary>
        ''' <param name="baseValue">Interner Basiswert.</param>
        ''' <returns></returns>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double

            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Konvertierung Präsentationswert.
        ''' </summary>
        ''' <param name="presentationUnit">Einheit des Ausgabewertes.</param>
        ''' <param name="baseValue">Interner Basiswert.</param>
        ''' <returns></returns>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double

            ' Mirror of the conversion above: same checks and same exceptions, in the opposite
            ' direction.
            Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)

            If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_A_Filter Then

                Dim destinationAsDerivedUnit As DerivedUnit = TryCast(DestinationUnit, DerivedUnit)
                If destinationAsDerivedUnit IsNot Nothing Then

                    Return destinationAsDerivedUnit.ConvertInternalToDisplayed(baseValue)

                End If

                Return baseValue
            End If

            Throw New InvalidCastException
        End Function

#End Region

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "ToString"

        ''' <summary>
        ''' gibt den Messwert-Inhalt als String zurück (in Displayed-Units + uebergebenes Format)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function ToString(ByVal format As String) As String

            ' Formats only the number in the active unit. Unlike ToString(), no unit symbol is
            ' appended.
            Return (Me(_presentationSettings.ActiveUnit)).ToString(format)

        End Function

#End Region

#Region "Addition, Subtraktion"

        ''' <summary>
        ''' Addition von 2 Parametern (mit Einheiten).
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b">Wert, der auf den ersten Wert addiert werden soll.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly,
                                 b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
            ' The result is a new writable instance built from a, so a is left unchanged. The
            ' stored value of b is added to the base-unit value directly; for example, 80 plus 3
            ' gives 83.
            Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(a)
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Subtraktion von 2 Parametern (mit Einheiten).
        ''' </summary>
        ''' <param name="a">Wert, von dem 2. Wert subtrahiert werden soll.</param>
        ''' <param name="b">Wert, der von 1. Wert abgezogen werden soll.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly,
                                 b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
            Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(a)
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "DeepCopy"

        ''' <summary>
        ''' Returns the writable type. Because this is Shadows, not Overrides, the base DeepCopy
        ''' runs when the call is made through a base-type reference.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter(Me)
        End Function

        ''' <summary>
        ''' Copies the value, the presentation settings, the minimum, maximum and increment. A null
        ''' target is ignored.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter)
            If target Is Nothing Then
                Return
            End If
            '-- Internal Ops
            target._value = Me._value
            '-- Presentation
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' CType throws InvalidCastException when target is not the writable A-filter type. Nothing
        ''' passes through and is then ignored.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim targetAsPresentation As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter)
            DeepCopyInPlace(targetAsPresentation)
        End Sub

#End Region

    End Class
End Namespace
