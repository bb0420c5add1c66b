Namespace PhysicalQuantities

   ''' <summary>
   ''' Double-Variante für die Verwendung in WPF etc.
   ''' Diese Version hat eine Grenze, ist veränderbar, wird aber nicht Indiziert
   ''' Unterscheidung von geerbten Klasse, wenn die physical Quantity verändert wird
   ''' </summary>
   Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly
      ' Basis mit den Werten
      Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly
      Implements IDeepCloneAndDeepCopy

      ''' <summary>
      ''' Die aktuelle Einheit für die Eingabe und Darstellung.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationUnit As Units.UnitsEnum
         Get
            ' Every presentation property below converts through this unit. Changing it changes
            ' what PresentationValue, the limits and the increment report, while the stored
            ' base-unit values stay the same.
            Return _presentationSettings.ActiveUnit
         End Get
         Set(value As Units.UnitsEnum)
            ' Only units from the static PresentationUnits dictionary are accepted. Any other unit
            ' throws ArgumentException and leaves the active unit unchanged.
            If PresentationUnits.ContainsKey(value) Then
               _presentationSettings.ActiveUnit = value
            Else
               Throw New System.ArgumentException("Ungültige Einheit.")
            End If
         End Set
      End Property

      ''' <summary>
      ''' Informationen zur Anzeige im ReadOnly-Modus.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
         Get
            ' This is the live settings object, not a copy. Changes made through it take effect on
            ' this instance at once.
            Return _presentationSettings
         End Get
      End Property

      ''' <summary>
      ''' Alle Einheiten, die durch dieses physikalische Gebiet unterstützt werden.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
         Get
            Return _presentationUnits
         End Get
      End Property

      ''' <summary>
      ''' Der Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Shadows Property PresentationValue As Double
         Get
            ' Reads the value through the inherited default property, converted into the active
            ' unit.
            Return Me(PresentationUnit) 'Liefert Inhaltsobjekt für die aktuelle Einheit
         End Get
         Set(ByVal value As Double)
            ' In this variant the displayed value cannot be set. Every assignment throws
            ' MemberAccessException.
            Throw New System.MemberAccessException()
         End Set
      End Property

      ''' <summary>
      ''' Die Formatierungsstring für die aktuelle Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationFormat As String
         Get
            Return _presentationSettings.ActiveFormat
         End Get
         Set(ByVal value As String)
            _presentationSettings.ActiveFormat = value
         End Set
      End Property

      ''' <summary>
      ''' Der minmale Eingabewert / Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationMinValue As Double
         Get
            ' The limit is kept in the base unit and converted on every read. After switching
            ' PresentationUnit, the same stored limit is reported in the new unit.
            Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
         End Get
         Set(ByVal value As Double)
            ' Converted with the unit that is active at the time of the assignment. Set
            ' PresentationUnit first if the limit is given in another unit, or the number is read
            ' as a value in the old unit.
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
         End Set
      End Property

      ''' <summary>
      ''' Der maximale Eingabewert / Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationMaxValue As Double
         Get
            ' Same rule as for the minimum: stored in the base unit, converted on each read.
            Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
         End Get
         Set(ByVal value As Double)
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
         End Set
      End Property

      ''' <summary>
      ''' Der Incrementalwert für Scrollbars etc. / Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationIncrement As Double
         Get
            ' The increment goes through the same conversion as the value and the limits.
            Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
         End Get
         Set(ByVal value As Double)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
         End Set
      End Property

      ''' <summary>
      ''' Der minmale Eingabewert.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Overloads Property MinValueInBaseUnit As Double
         Get
            ' The base-unit accessors write the fields directly. There is no conversion and no
            ' check that the minimum stays below the maximum.
            Return _minValueInBaseUnit
         End Get
         Set(ByVal value As Double)
            _minValueInBaseUnit = value
         End Set
      End Property

      ''' <summary>
      ''' Der maximale Eingabewert.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Overloads Property MaxValueInBaseUnit As Double
         Get
            Return _maxValueInBaseUnit
         End Get
         Set(ByVal value As Double)
            _maxValueInBaseUnit = value
         End Set
      End Property

      ''' <summary>
      ''' Der Incrementalwert für Scrollbars etc.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Overloads Property IncrementInBaseUnit As Double
         Get
            Return _incrementInBaseUnit
         End Get
         Set(ByVal value As Double)
            _incrementInBaseUnit = value
         End Set
      End Property

      ''' <summary>
      ''' Gibt das Objekt als String zurück, der die Objektwerte enthält; verwendet dazu ein Standard
      ''' Formatierungsstring.
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Overrides Function ToString() As String
         ' The dictionary indexer throws KeyNotFoundException if the active unit is not in
         ' PresentationUnits. With the default format, 63.456 gives "63.46", followed by a space
         ' and the unit symbol.
         Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
      End Function

      ''' <summary>
      ''' Statischer Konstruktor
      ''' </summary>
      ''' <remarks></remarks>
      Shared Sub New()
         ' Einheitsystem initialisieren
         _presentationUnits = PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly._unitsystem.GetDictionary
      End Sub

      ''' <summary>
      ''' Erzeugt eine Kopie eines schon vorhandenen Readonlyobjektes.
      ''' </summary>
      ''' <param name="sourceObject">Das Objekt, das kopiert werden soll.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly)
         ' The source's settings go through DeepCopy rather than being shared. Limits and
         ' increment are taken in base units, so the source's active unit plays no part in them.
         MyBase.New(sourceObject)

         ' Einstellungen des BaseObjekts kopieren
         _presentationSettings = sourceObject.PresentationSettings.DeepCopy()

         ' Grenzen kopieren
         _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
         ' No conversion is needed here, because both sides hold the limits in the base unit.
         _minValueInBaseUnit = sourceObject.MinValueInBaseUnit

         ' Der Incrementalwert für Scrollbars etc. kopieren
         _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
      End Sub

      ''' <summary>
      ''' Erzeugt auf Basis der Werte im anwendungsinternen Einheitsystem eine Instanz.
      ''' </summary>
      ''' <param name="name">Der Klarname des Size-Objektes. Wird zur Anzeige im UI verwendet.</param>
      ''' <param name="valueInBaseUnit">Der Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="minValueInBaseUnit">Der minimale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="maxValueInBaseUnit">Der maximale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal name As String,
                     ByVal valueInBaseUnit As Double,
                     Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                     Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                     Optional ByVal incrementInBaseUnit As Double = 1)
         ' Starts in the base unit with format "######0.##": at least one integer digit and at
         ' most two decimals, e.g. 1234.5678 shows as "1234.57" and 0.004 as "0". Omitted limits
         ' give an unbounded range from negative to positive infinity, with an increment of 1.
         MyBase.New(valueInBaseUnit)

         ' Einstellungen zur Präsentation des Wert initialisieren
         _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

         ' Grenzen des Wertebereichs setzen
         _maxValueInBaseUnit = maxValueInBaseUnit

         ' Grenzen des Wertebereichs setzen
         _minValueInBaseUnit = minValueInBaseUnit

         ' Incrementalwert für Scrollbars etc. setzen
         _incrementInBaseUnit = incrementInBaseUnit
      End Sub
      ''' <summary>
      ''' Erzeugt auf Basis eines schon bestehenden PhysicalQuantity-Objekts eine neue Instanz.
      ''' </summary>
      ''' <param name="name">Der Klarname des Size-Objektes. Wird zur Anzeige im UI verwendet.</param>
      ''' <param name="valueInBaseUnit">Der Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="minValueInBaseUnit">Der minimale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="maxValueInBaseUnit">Der maximale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal name As String,
                     ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly,
                     Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity,
                     Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity,
                     Optional ByVal incrementInBaseUnit As Double = 1)
         ' Same defaults as the constructor above. Only the value comes from the existing
         ' quantity; name, limits and increment come from the arguments.
         MyBase.New(valueInBaseUnit)

         ' Einstellungen zur Präsentation des Wert initizialisieren
         _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

         ' Grenzen des Wertebereichs setzen
         _maxValueInBaseUnit = maxValueInBaseUnit

         ' Grenzen des Wertebereichs setzen
         _minValueInBaseUnit = minValueInBaseUnit

         ' Incrementalwert für Scrollbars etc. setzen
         _incrementInBaseUnit = incrementInBaseUnit
      End Sub

      ''' <summary>
      ''' Erzeugt auf Basis der Werte dieser PhysicalQuantity die neue Instanz.
      ''' </summary>
      ''' <param name="presentationSettings">Die Einstellungen zur Präsentation.</param>
      ''' <param name="valueInPresentationUnit">Der Wert in den im Anwendungsinternen Einheiten.</param>
      ''' <param name="minValueInPresentationUnit">Der minimale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="maxValueInPresentationUnit">Der maximale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble,
                     ByVal valueInPresentationUnit As Double,
                     Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity,
                     Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                     Optional ByVal incrementInPresentationUnit As Double = 1)
         ' The shared overload is needed here, because the instance overload reads
         ' PresentationUnit from _presentationSettings, which is not yet assigned while MyBase.New
         ' runs. The limits below use the instance overload, so they must come after the settings
         ' are assigned and are read in the settings' active unit.
         MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

         ' Einstellungen zur Präsentation des Wert initialisieren
         If Not presentationSettings Is Nothing Then

            ' Einstellungen zur Präsentation des Wert initialisieren
            _presentationSettings = presentationSettings.DeepCopy

            ' Grenzen des Wertebereichs setzen
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)

            ' Grenzen des Wertebereichs setzen
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)

            ' Incrementalwert für Scrollbars etc. setzen
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
         End If
      End Sub

      ''' <summary>
      ''' Konvertiert einen Wert in der PresentationUnit in einen Wert in der BaseUnit.
      ''' </summary>
      ''' <param name="presentationValue">Der Wert in der PresentationUnit</param>
      ''' <returns>Der Wert in der BaseUnit</returns>
      ''' <remarks></remarks>
      Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
         ' Uses this instance's active unit, so the settings must already be assigned when this is
         ' called.
         Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
      End Function

      ''' <summary>
      ''' Konvertiert einen Wert in einer beliebigen Präsentations-Unit im Physical Measurement System SoundEnergyLevel_C_Filter in den BaseValue.
      ''' </summary>
      ''' <param name="presentationUnit"></param>
      ''' <param name="presentationValue"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum, ByVal presentationValue As Double) As Double
         ' Shared, so it can run before the instance has any settings.
         Dim SndEnergyLevel_C_FilterPresentationUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)

         ' A unit of any other physical quantity throws InvalidCastException; there is no
         ' conversion between quantities.
         If SndEnergyLevel_C_FilterPresentationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then

            ' DerivedUnit instanziieren
            Dim du As Units.DerivedUnit = TryCast(SndEnergyLevel_C_FilterPresentationUnit, Units.DerivedUnit)
            ' A unit of this quantity that is not a DerivedUnit passes the value through
            ' unchanged.
            If Not du Is Nothing Then
               Return du.ConvertDisplayedToInternal(presentationValue)
            Else
               Return presentationValue
            End If
         Else

            ' In die falsche GIS-Einheit gibt es keine Konvertierung
            Throw New InvalidCastException
         End If
      End Function

      ''' <summary>
      ''' Konvertiert einen Wert in der BaseUnit in einen Wert in der PresentationUnit.
      ''' </summary>
      ''' <param name="baseValue">Der Wert in der BaseUnit</param>
      ''' <returns>Der Wert in der PresentationUnit</returns>
      ''' <remarks></remarks>
      Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
         ' Inverse direction of ConvertPresentationValueToBaseValue, with the same unit check.
         Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
      End Function

      ''' <summary>
      ''' Konvertiert einen Wert in der BaseUnit in einen Wert in der PresentationUnit.
      ''' </summary>
      ''' <param name="baseValue">Der Wert in der BaseUnit</param>
      ''' <returns>Der Wert in der PresentationUnit</returns>
      ''' <remarks></remarks>
      Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum, ByVal baseValue As Double) As Double
         Dim SndEnergyLevel_C_FilterPresentationUnit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)

         ' Same rule as the other direction: other quantities throw InvalidCastException, and
         ' non-derived units return the base value as given.
         If SndEnergyLevel_C_FilterPresentationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then

            ' DerivedUnit instanziieren
            Dim du As Units.DerivedUnit = TryCast(SndEnergyLevel_C_FilterPresentationUnit, Units.DerivedUnit)
            If Not du Is Nothing Then
               Return du.ConvertInternalToDisplayed(baseValue)
            Else
               Return baseValue
            End If
         Else

            ' In die falsche GIS-Einheit gibt es keine Konvertierung
            Throw New InvalidCastException
         End If
      End Function

      ''' <summary>
      ''' Der Klarname der Eigenschaft.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property Name As String
         Get
            Return _presentationSettings.Name
         End Get
      End Property

      ''' <summary>
      ''' Gibt das Objekt als String zurück, der die Objektwerte enthält; verwendet dazu ein angegebenes
      ''' Formatierungsstring.
      ''' </summary>
      ''' <param name="format">Das Format für die Anzeige der Werte.</param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Overloads Function ToString(ByVal format As String) As String
         ' Returns only the number in the active unit, without the unit symbol that ToString()
         ' appends.
         Return Me(_presentationSettings.ActiveUnit).ToString(format)
      End Function

      ''' <summary>
      ''' The bonus is added in base units to a new object built from a, so a itself is unchanged.
      ''' For example, a at 60 and b at 3 give a result of 63.
      ''' </summary>
      Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly,
                               b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
         ' The result type is the class without the _readonly suffix, so the sum can be changed
         ' afterwards.
         Dim Result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(a)
         Result._value += b._value
         Return Result
      End Operator
      ''' <summary>
      ''' Subtracts the same way: 60 minus 3 gives 57 in a new object.
      ''' </summary>
      Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly,
                               b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
         Dim Result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(a)
         Result._value -= b._value
         Return Result
      End Operator

      ''' <summary>
      ''' Kopiert den Inhalt einer Readonlyvariante.
      ''' </summary>
      ''' <returns>Eine Objektkopie.</returns>
      ''' <remarks></remarks>
      Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
         If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly Then
            Throw New Exception("wrong DeepCopy called")
         End If

         ' Returns an instance of the class without the _readonly suffix, built from this
         ' instance.
         Return New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter(Me)
      End Function

      ''' <summary>
      ''' Kopiert den Inhalt in ein existierendes Objekt.
      ''' </summary>
      ''' <param name="target">Das Objekt, dessen Informationen überschrieben werden sollen.</param>
      ''' <remarks></remarks>
      Public Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter)
         ' A Nothing target is ignored. The value, the presentation settings, the limits and the
         ' increment are transferred.
         If Not target Is Nothing Then
            ' Wert kopieren
            target._value = _value

            ' Einstellungen zur Präsentation kopieren
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)

            ' Grenzen und Incrementalwert kopieren
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
         End If
      End Sub 'DeepCopyInPlace

#Region "IDeepCloneAndDeepCopy"

      ''' <summary>
      ''' Kopiert den Inhalt in ein existierendes Objekt.
      ''' </summary>
      ''' <param name="target">Das Objekt, dessen Informationen überschrieben werden sollen.</param>
      ''' <remarks></remarks>
      Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
         ' Any other type throws InvalidCastException here. Nothing passes through and is then
         ' ignored by DeepCopyInPlace.
         Dim tgt As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter = CType(target, PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter)
         DeepCopyInPlace(tgt)
      End Sub 'IDeepCloneAndDeepCopy_DeepCopyInPlace


#End Region
   End Class
End Namespace
