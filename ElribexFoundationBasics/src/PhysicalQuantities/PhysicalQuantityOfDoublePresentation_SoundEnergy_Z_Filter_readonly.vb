' Adds display settings to a Z-filtered sound energy quantity: a name, an active unit, a number
' format, and minimum, maximum and increment limits that are kept in the base unit. Each
' presentation getter or setter converts between the base unit and the active unit through the
' shared conversion helpers. Those helpers look up the unit instance and use its DerivedUnit
' conversion when it has one. The active unit can only be switched to entries of the shared units
' dictionary, and the value can be read in the presentation unit but not set. DeepCopy and
' DeepCopyInPlace hand the value, settings and limits to the writable
' PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter type.
Namespace PhysicalQuantities
''' <summary>
''' physical quantity of sound energy (Z filter)
''' </summary>
Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly
    Inherits PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
    Implements IDeepCloneAndDeepCopy

#Region "Presentation Related Properties"

    ''' <summary>
    ''' The active unit lives in the presentation settings. The setter accepts only keys of the
    ''' shared units dictionary; any other unit throws ArgumentException and leaves the previous
    ''' unit active. Changing it changes what PresentationValue, the limit properties and ToString
    ''' return, while the stored base values stay the same.
    ''' </summary>
    Public Property PresentationUnit As Units.UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As Units.UnitsEnum)
            If PresentationUnits.ContainsKey(value) = True Then
                _presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the held settings object itself, not a copy.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property

    ''' <summary>
    ''' Specifies the Units Available for this Quantity. (Read Only)
    ''' </summary>
    Public ReadOnly Property PresentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Reads the stored value converted into the active unit through the class's default indexer.
    ''' Setting it always throws MemberAccessException, so this type offers the value for reading
    ''' only.
    ''' </summary>
    Public Property PresentationValue As Double
        Get
            Return Me(PresentationUnit)
        End Get
        Set(value As Double)
            Throw New MemberAccessException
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

    ''' <summary>
    ''' Min, max and increment are stored in the base unit and converted on every access, so
    ''' switching PresentationUnit changes what these properties return without touching the stored
    ''' numbers.
    ''' </summary>
    Public Property PresentationMinValue As Double
        Get
            Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
        End Get
        Set(value As Double)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    Public Property PresentationMaxValue As Double
        Get
            Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
        End Get
        Set(value As Double)
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    Public Property PresentationIncrement As Double
        Get
            Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
        End Get
        Set(value As Double)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
        End Set
    End Property

    ''' <summary>
    ''' These base-unit accessors write the limit fields without conversion or range checks; nothing
    ''' here keeps min below max or the value between them.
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

    ''' <summary>
    ''' Formats the value in the active unit with the active format, then appends a space and the
    ''' unit's symbol. With the default format "######0.##", a value of 3 gives "3" and 0.256 gives
    ''' "0.26" before the symbol.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
    End Function

    ''' <summary>
    ''' Specifies the Units Available for this Quantity.
    ''' </summary>
    Shared _presentationUnits As ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary

#End Region 'Properties zur Darstellung der Werte

#Region "Constructor"

    ''' <summary>
    ''' The base part takes the value from the source and the settings come through their DeepCopy.
    ''' The limits and increment are already base-unit numbers, so they are taken over without
    ''' conversion.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly)
        MyBase.New(sourceObject)
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit

    End Sub

    ''' <summary>
    ''' Builds from a raw base-unit value. The defaults of negative and positive infinity leave the
    ''' range open, and the increment defaults to one base unit.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
        MyBase.New(valueInBaseUnit)

        'Weist den Settings die BaseUnit (Enum) zu, welche Standardmäßig als aktive Unit gesetzt wird.
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1.0)
        MyBase.New(valueInBaseUnit)

        'Weist den Settings die BaseUnit (Enum) zu, welche Standardmäßig als aktive Unit gesetzt wird.
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    ''' <param name="presentationSettings">Specifies the PresentationSettings.</param>
    ''' <param name="valueInPresentationUnit">Specifies the Value given in the ActiveUnit of the PresentationSettings parameter.</param>
    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInPresentationUnit As Double = 1.0)
        ' The base value is converted with the shared overload and the ActiveUnit of the given
        ' settings, because this instance has no settings of its own at this point.
        MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

        If presentationSettings IsNot Nothing Then
            _presentationSettings = presentationSettings.DeepCopy()
            ' The settings copy must be assigned before these lines, because the one-argument
            ' converter reads PresentationUnit from _presentationSettings. The limits and
            ' increment are then converted from that unit into the base unit.
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End If
    End Sub

#End Region 'Konstruktoren


#Region "Umrechnung"

    Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
    End Function

    ''' <summary>
    ''' A unit of another quantity throws InvalidCastException. A DerivedUnit converts the displayed
    ''' number into the internal one, and any other unit of this quantity is treated as the base
    ''' unit, so the number is returned unchanged.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
        Dim targetunit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
        If targetunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
            Dim abstractUnit As Units.DerivedUnit = TryCast(targetunit, Units.DerivedUnit)
            If abstractUnit IsNot Nothing Then
                Return abstractUnit.ConvertDisplayedToInternal(presentationValue)
            Else
                Return presentationValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

    Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
    End Function

    ''' <summary>
    ''' Mirrors the conversion above in the other direction, with the same InvalidCastException for
    ''' units of another quantity and the same pass-through for units that are not a DerivedUnit.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
        Dim targetunit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
        If targetunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
            Dim abstractUnit As Units.DerivedUnit = TryCast(targetunit, Units.DerivedUnit)
            If abstractUnit IsNot Nothing Then
                Return abstractUnit.ConvertInternalToDisplayed(baseValue)
            Else
                Return baseValue
            End If
        Else
            Throw New InvalidCastException
        End If
    End Function

#End Region 'Umrechnungen in die PresentationUnit

#Region "Formatted Output"
    Public ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    ''' <summary>
    ''' Formats only the number in the active unit, without the unit symbol that the parameterless
    ''' ToString appends.
    ''' </summary>
    Public Overloads Function ToString(format As String) As String
        Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function


    ''' <summary>
    ''' Shadows the base DeepCopy and returns a new writable
    ''' PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter built from this instance through
    ''' that type's constructor.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter
        'implizite abfrage ob alle existierenden abgeleiteten Objekt DeepCopy überschreiben 
        'indem aufgerufener deepcopy schon oberstes objekt erzeugt wie angefragt
        If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly Then
            Throw New Exception("wrong DeepCopy called")
        End If
        Dim differentTarget As New PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter(Me)
        Return differentTarget
    End Function

    ''' <summary>
    ''' The value, the presentation settings, the limits and the increment are copied. A Nothing
    ''' target is ignored.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter)
        If target Is Nothing Then Exit Sub
        ' The raw base-unit value is written straight into the field, so no unit conversion takes
        ' place.
        target._value = _value
        ' The target keeps its own settings object, and this instance's settings are written into
        ' it.
        _presentationSettings.DeepCopyInPlace(target._presentationSettings)
        target.MaxValueInBaseUnit = _maxValueInBaseUnit
        target.MinValueInBaseUnit = _minValueInBaseUnit
        target.IncrementInBaseUnit = _incrementInBaseUnit
    End Sub


    ''' <summary>
    ''' CType throws InvalidCastException when the target is not of the writable type. A Nothing
    ''' target passes the cast as Nothing and is then ignored by DeepCopyInPlace.
    ''' </summary>
    Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim t = CType(target, PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter)
        Me.DeepCopyInPlace(t)
    End Sub

#End Region

End Class
End Namespace
