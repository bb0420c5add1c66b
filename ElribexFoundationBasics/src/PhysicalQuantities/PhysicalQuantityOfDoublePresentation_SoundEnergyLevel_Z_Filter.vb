Namespace PhysicalQuantities

   ''' <summary>
   ''' Double-Variante für die Verwendung in WPF etc.
   ''' Diese Version hat eine Grenze, ist veränderbar, wird aber nicht Indiziert
   ''' Ableitung von der Klasse selber, da sich ja nur die PresentationInfos verändern.
   ''' </summary>
   Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
      ' Basis mit Wert
      Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter

      ''' <summary>
      ''' Die aktuelle Einheit für die Eingabe und Darstellung.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property PresentationUnit As Units.UnitsEnum
         Get
            ' Every presentation property below converts through this unit, while the stored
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
            ' This is the live settings object, not a copy.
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
      ''' Der Wert in der angezeigten Einheit. Kann verändert werden.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Shadows Property PresentationValue As Double
         Get
            ' Goes through the Value(u) property below, so the same conversion rules and
            ' exceptions apply.
            Return Value(PresentationUnit) 'Liefert Inhaltsobjekt für die aktuelle Einheit
         End Get
         Set(ByVal value As Double)
            ' The number is taken as a value in the active unit and converted before it is stored.
            ' In the base unit, it is stored as given.
            Me.Value(PresentationUnit) = value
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
      Public Shadows Property PresentationMinValue As Double
         Get
            ' The base unit and DefaultAndBase return the stored limit without any unit lookup.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               Return _minValueInBaseUnit
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               ' Units of other quantities throw InvalidCastException. A unit of this quantity
               ' that is not a DerivedUnit also makes the CType below throw InvalidCastException,
               ' whereas the C-filter class passes such values through unchanged.
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  'Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
         End Get
         Set(ByVal value As Double)
            ' Converted with the unit that is active at the time of the assignment, so set
            ' PresentationUnit before assigning limits given in another unit.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               _minValueInBaseUnit = value
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
         End Set
      End Property

      ''' <summary>
      ''' Der maximale Eingabewert / Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Shadows Property PresentationMaxValue As Double
         Get
            ' Same rules as the minimum: the base unit and DefaultAndBase read directly, and other
            ' units must be DerivedUnits of this quantity.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               Return _maxValueInBaseUnit
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
         End Get
         Set(ByVal value As Double)
            ' Converted with the unit active at the time of the assignment, the same as the
            ' minimum.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               _maxValueInBaseUnit = value
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
         End Set
      End Property

      ''' <summary>
      ''' Der Incrementalwert für Scrollbars etc. / Wert in der angezeigten Einheit.
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Shadows Property PresentationIncrement As Double
         Get
            ' The increment goes through the same conversion as the value and the limits.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               Return _incrementInBaseUnit
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
         End Get
         Set(ByVal value As Double)
            ' Same unit rules as the limit setters.
            If Me.PresentationUnit = _baseunit.UnitsEnum _
                  Or Me.PresentationUnit = Units.UnitsEnum.DefaultAndBase _
                  Then
               _incrementInBaseUnit = value
            Else
               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(Me.PresentationUnit)
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New InvalidCastException
               End If
            End If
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
            ' The base-unit accessors write the fields directly, with no conversion and no check
            ' that the minimum stays below the maximum.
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
         ' PresentationUnits. The number uses PresentationFormat and is followed by a space and
         ' the unit symbol.
         Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
      End Function

      ''' <summary>
      ''' Statischer Konstruktor
      ''' </summary>
      ''' <remarks></remarks>
      Shared Sub New()
         ' Einheitsystem initialisieren
         _presentationUnits = PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly._unitsystem.GetDictionary
      End Sub

      ''' <summary>
      ''' Erzeugt eine Kopie eines schon vorhandenen Readonlyobjektes.
      ''' </summary>
      ''' <param name="sourceObject">Das Objekt, das kopiert werden soll.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly)
         ' The source's settings go through DeepCopy rather than being shared. Limits and
         ' increment are taken in base units, so the source's active unit does not affect them.
         MyBase.New(sourceObject)

         ' Einstellungen des BaseObjekts kopieren
         _presentationSettings = sourceObject.PresentationSettings.DeepCopy()

         ' Grenzen kopieren
         _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
         _minValueInBaseUnit = sourceObject.MinValueInBaseUnit

         ' Der Incrementalwert für Scrollbars etc. kopieren
         _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
      End Sub

      ''' <summary>
      ''' Erzeugt auf Basis der Werte im anwendungsinternen Einheitsystem eine Instanz.
      ''' </summary>
      ''' <param name="iname">Der Klarname des Size-Objektes. Wird zur Anzeige im UI verwendet.</param>
      ''' <param name="invalue">Der Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="minValue">Der minimale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="maxValue">Der maximale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal iname As String,
                     Optional ByVal invalue As Double = 0,
                     Optional ByVal minValue As Double = Double.NegativeInfinity,
                     Optional ByVal maxValue As Double = Double.PositiveInfinity,
                     Optional ByVal increment As Double = 1)
         ' The value defaults to 0 in base units. The settings start in the base unit with format
         ' "######0.##", and omitted limits give an unbounded range with an increment of 1.
         MyBase.New(invalue)

         ' Einstellungen zur Präsentation des Wert initialisieren
         _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

         ' Grenzen des Wertebereichs setzen
         _maxValueInBaseUnit = maxValue

         ' Grenzen des Wertebereichs setzen
         _minValueInBaseUnit = minValue

         ' Incrementalwert für Scrollbars etc. setzen
         _incrementInBaseUnit = increment
      End Sub
      ''' <summary>
      ''' Erzeugt auf Basis eines schon bestehenden PhysicalQuantity-Objekts eine neue Instanz.
      ''' </summary>
      ''' <param name="iname">Der Klarname des Size-Objektes. Wird zur Anzeige im UI verwendet.</param>
      ''' <param name="invalue">Der Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="minValue">Der minimale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <param name="maxValue">Der maximale Wert in den Anwendungsinternen Einheiten.</param>
      ''' <remarks></remarks>
      Public Sub New(ByVal iname As String,
                     ByVal invalue As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly,
                     Optional ByVal minValue As Double = Double.NegativeInfinity,
                     Optional ByVal maxValue As Double = Double.PositiveInfinity,
                     Optional ByVal increment As Double = 1)
         ' Same defaults as the constructor above. Only the value comes from the existing
         ' quantity.
         MyBase.New(invalue)

         ' Einstellungen zur Präsentation des Wert initizialisieren
         _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

         ' Grenzen des Wertebereichs setzen
         _maxValueInBaseUnit = maxValue

         ' Grenzen des Wertebereichs setzen
         _minValueInBaseUnit = minValue

         ' Incrementalwert für Scrollbars etc. setzen
         _incrementInBaseUnit = increment
      End Sub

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
         Return Value(_presentationSettings.ActiveUnit).ToString(format)
      End Function

      ''' <summary>
      ''' The bonus is added in base units to a new object built from a, so a is unchanged. For
      ''' example, 70 plus 5 gives 75.
      ''' </summary>
      Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter,
                               b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
         Dim Result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(a)
         Result._value += b._value
         Return Result
      End Operator
      ''' <summary>
      ''' Subtracts the same way: 70 minus 5 gives 65 in a new object.
      ''' </summary>
      Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter,
                               b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
         Dim Result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(a)
         Result._value -= b._value
         Return Result
      End Operator

      ''' <summary>
      ''' The raw base-unit value. It is stored as given; MinValueInBaseUnit and MaxValueInBaseUnit
      ''' are not consulted.
      ''' </summary>
      Public Overloads Property Value() As Double
         Get
            Return _value
         End Get
         Set(ByVal value As Double)
            _value = value
         End Set
      End Property

      ''' <summary>
      ''' The base unit and DefaultAndBase read the field without a unit lookup.
      ''' </summary>
      Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double
         Get
            If u = _baseunit.UnitsEnum _
               Or u = Units.UnitsEnum.DefaultAndBase Then
               Return _value
            Else

               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
               ' Other quantities throw NotImplementedException here, not InvalidCastException as
               ' in the limit properties. Callers catching errors from both must handle both
               ' types.
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  Return du.ConvertInternalToDisplayed(_value)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New NotImplementedException
               End If
            End If
         End Get
         Set(ByVal Value As Double)
            ' The base unit and DefaultAndBase store the number without conversion.
            If u = _baseunit.UnitsEnum _
               Or u = Units.UnitsEnum.DefaultAndBase Then
               _value = Value
            Else

               ' Konvertierung in die angezeigte Einheit
               Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
               ' Same rules as the getter: other quantities throw NotImplementedException, and
               ' non-derived units of this quantity fail in CType.
               If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                  ' Konvertierung in die angezeigten Einheiten
                  Dim du As Units.DerivedUnit = CType(pu, Units.DerivedUnit)
                  _value = du.ConvertDisplayedToInternal(Value)
               Else

                  ' In die falsche GIS-Einheit gibt es keine Konvertierung
                  Throw New NotImplementedException
               End If
            End If
         End Set
      End Property

      ''' <summary>
      ''' Kopiert den Inhalt einer Readonlyvariante.
      ''' </summary>
      ''' <returns>Eine Objektkopie.</returns>
      ''' <remarks></remarks>
      Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
         If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter Then
            Throw New Exception("wrong DeepCopy called")
         End If

         ' Built through the constructor that takes the readonly interface, so limits and
         ' increment are copied too.
         Return New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(Me)
      End Function

      ''' <summary>
      ''' Kopiert den Inhalt in ein existierendes Objekt.
      ''' </summary>
      ''' <param name="target">Das Objekt, dessen Informationen überschrieben werden sollen.</param>
      ''' <remarks></remarks>
      Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter)
         ' A Nothing target is ignored. The base part is copied first, then the settings, the
         ' limits and the increment.
         If Not target Is Nothing Then
            ' Wert kopieren
            MyBase.DeepCopyInPlace(target)

            ' Einstellungen zur Präsentation kopieren
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
         End If
      End Sub 'DeepCopyInPlace

   End Class
End Namespace
