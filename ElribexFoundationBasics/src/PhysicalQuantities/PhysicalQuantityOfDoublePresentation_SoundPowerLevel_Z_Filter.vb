Imports Elribex.Foundation.Basics.PhysicalQuantities.Units


Namespace PhysicalQuantities
	''' <summary> Die Klasse PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter repräsentiert einen Messwert vom Typ Schalleistungspegel mit Filter Z.
	''' </summary>
	Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
		Inherits PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter

#Region "Public Properties"

		''' <summary> Gibt die in der Benutzeroberfläche aktuell eingestelle Einheit an. </summary>
		''' <remarks> Intern wird immer die Basiseinheit benutzt. Werte werden bei Zugriff auf die Werte der Klasse 
		''' in die hier als <see cref="PresentationUnit"/> angegebene Einheit umgerechnet. </remarks>
		Public Property PresentationUnit() As UnitsEnum
			Get
				' The unit is stored in the presentation settings and is shared by everything
				' holding the same settings object.
				Return _presentationSettings.ActiveUnit
			End Get
			Set
				' Units missing from PresentationUnits raise ArgumentException, and the active
				' unit stays unchanged.
				If PresentationUnits.ContainsKey(Value) Then
					_presentationSettings.ActiveUnit = Value
				Else
					Throw New ArgumentException("Ungültige Einheit.")
				End If
			End Set
		End Property


		''' <summary> Die Einstellungen darüber, wie der aktuelle Wert angezeigt wird. </summary>
		Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble
			Get
				Return _presentationSettings
			End Get
		End Property

		''' <summary> Alle möglichen Einheiten für die Anzeige des Wertes. </summary>
		Public ReadOnly Property PresentationUnits() As ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
			Get
				Return _presentationUnits
			End Get
		End Property

		''' <summary> Der aktuell angezeigte Wert (entsprechend <see cref="PresentationUnit"/> umgerechnet). </summary>
		Public Property PresentationValue() As Double
			Get
				' Goes through the unit-indexed Value, so the stored value stays in the base unit.
				Return Value(PresentationUnit)
			End Get
			Set(value As Double)
				' The value passed in is read in the active unit and stored in base units through
				' the unit-indexed Value.
				Me.Value(PresentationUnit) = value
			End Set
		End Property

		''' <summary> Der aktuelle Formatstring des Wertes. </summary>
		Public Property PresentationFormat() As String
			Get
				Return _presentationSettings.ActiveFormat
			End Get
			Set
				_presentationSettings.ActiveFormat = Value
			End Set
		End Property

		''' <summary> Der kleinste erlaubte Wert entsprechend <see cref="PresentationUnit"/> umgerechnet </summary>
		Public Property PresentationMinValue() As Double
			Get
				' Both the concrete base unit and DefaultAndBase mean the base unit, so no
				' conversion is done. Or evaluates both comparisons.
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					Return _minValueInBaseUnit
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						' Any other unit of this quantity must be a DerivedUnit, otherwise
						' DirectCast throws InvalidCastException. A unit of a different quantity
						' throws InvalidCastException one step earlier.
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Get
			Set(Value As Double)
				' The value passed in is in the active unit. It is stored as-is only when that
				' unit is the base unit.
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					_minValueInBaseUnit = Value
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						_minValueInBaseUnit = du.ConvertDisplayedToInternal(Value)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Set
		End Property

		''' <summary> Der größte erlaubte Wert entsprechend <see cref="PresentationUnit"/> umgerechnet </summary>
		Public Property PresentationMaxValue() As Double
			Get
				' Same unit rules as PresentationMinValue, applied to the maximum.
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					Return _maxValueInBaseUnit
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Get
			Set(Value As Double)
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					_maxValueInBaseUnit = Value
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						_maxValueInBaseUnit = du.ConvertDisplayedToInternal(Value)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Set
		End Property

		''' <summary> Inkrement-Wert in der aktuellen Einheit </summary>
		Public Property PresentationIncrement() As Double
			Get
				' The increment is converted with the same ConvertInternalToDisplayed as the
				' limits.
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					Return _incrementInBaseUnit
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Get
			Set(Value As Double)
				If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
					' No check that the increment is positive or fits between min and max.
					_incrementInBaseUnit = Value
				Else
					Dim u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
					If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
						Dim du As DerivedUnit = DirectCast(u, DerivedUnit)
						_incrementInBaseUnit = du.ConvertDisplayedToInternal(Value)
					Else
						Throw New InvalidCastException
					End If
				End If
			End Set
		End Property

		''' <summary> Der kleinste gespeicherte Wert in der Basiseinheit </summary>
		Public Property MinValueInBaseUnit() As Double
			Get
				Return _minValueInBaseUnit
			End Get
			Set(value As Double)
				' Stored without validation, so min may exceed max if set that way.
				_minValueInBaseUnit = value
			End Set
		End Property

		''' <summary> Der größte gespeicherte Wert in der Basiseinheit </summary>
		Public Property MaxValueInBaseUnit() As Double
			Get
				Return _maxValueInBaseUnit
			End Get
			Set(value As Double)
				_maxValueInBaseUnit = value
			End Set
		End Property

		''' <summary> Inkrement-Wert in der Basiseinheit </summary>
		Public Property IncrementInBaseUnit() As Double
			Get
				Return _incrementInBaseUnit
			End Get
			Set(value As Double)
				_incrementInBaseUnit = value
			End Set
		End Property

#End Region

#Region "Public Functions"

		''' <summary> Gibt die Repräsentation des Wertes in der voreingestellten Einheit zurück </summary>
		Public Overrides Function ToString() As String
			' The active unit must be a key of the shared dictionary, which the PresentationUnit
			' setter enforces.
			Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
		End Function

#End Region

#Region "Shared"
		Shared ReadOnly _presentationUnits As ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)

		Shared Sub New()
			' Runs once per type. This dictionary decides which units PresentationUnit accepts.
			_presentationUnits = _unitsystem.GetDictionary()
		End Sub

#End Region

#Region "Constructors"

		''' <summary> Erstellt eine Kopie eines Wertes </summary>
		''' <param name="sourceObject"> Objekt, das kopiert werden soll </param>
		Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly)
			MyBase.New(sourceObject)
			' Settings are deep-copied so later unit or format changes on either object stay
			' separate.
			_presentationSettings = sourceObject.PresentationSettings.DeepCopy
			_maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
			_minValueInBaseUnit = sourceObject.MinValueInBaseUnit
			_incrementInBaseUnit = sourceObject.IncrementInBaseUnit
		End Sub

		''' <summary> Erstellt ein neues <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter"/> mit gegebenen Einheiten und Limits  </summary>
		''' <param name="iname"> Name des physikalkischen Messwerts. </param>
		''' <param name="invalue"> Wert in der Basiseinheit  </param>
		''' <param name="minValue"> Minimalwert in der Basiseinheit </param>
		''' <param name="maxValue"> Maximal erlaubter Wert in der Basiseinheit </param>
		''' <param name="increment"> Inkrement-Wert in der Basiseinheit </param>
		Public Sub New(iname As String, Optional invalue As Double = 0,
					   Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
			' Without a value the instance starts at 0 in the base unit. Infinite default limits
			' mean unbounded, and the default increment is 1.
			MyBase.New(invalue)
			' A new instance always starts in the base unit. The format gives up to two decimals,
			' e.g. 93.456 becomes "93.46".
			_presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
			_maxValueInBaseUnit = maxValue
			_minValueInBaseUnit = minValue
			_incrementInBaseUnit = increment
		End Sub

		''' <summary> Erstellt ein neues <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter"/> mit gegebenen Einheiten und Limits  </summary>
		''' <param name="iname"> Name des physikalkischen Messwerts. </param>
		''' <param name="invalue"> Wert, der übernommen wird  </param>
		''' <param name="minValue"> Minimalwert in der Basiseinheit </param>
		''' <param name="maxValue"> Maximal erlaubter Wert in der Basiseinheit </param>
		''' <param name="increment"> Inkrement-Wert in der Basiseinheit </param>
		Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly,
					   Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
			MyBase.New(invalue)
			_presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
			_maxValueInBaseUnit = maxValue
			_minValueInBaseUnit = minValue
			_incrementInBaseUnit = increment
		End Sub

#End Region

#Region "Name und Formatierung"

		''' <summary> Name des physikalischen Messwerts </summary>
		Public ReadOnly Property Name() As String
			Get
				Return _presentationSettings.Name
			End Get
		End Property

		''' <summary> Gibt den Wert in der eingestellten Einheit im angegebenen Format zurück </summary>
		''' <param name="format"> Formatstring </param>
		Public Overloads Function ToString(format As String) As String
			' Same unit as PresentationValue but with the caller's format instead of
			' PresentationFormat.
			Return Value(_presentationSettings.ActiveUnit).ToString(format)
		End Function

#End Region

#Region "Shadows und Override damit immer ein PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter herauskommt"

		''' <summary> Addiert einen Loglevelbonus zu einem Filter Z - bewerteten Schalleistungspegel </summary>
		''' <returns> Messwert vom Typ <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter"/> - gleiche Einstellungen wie <paramref name="a"/> </returns>
		Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
			' A copy of a receives the bonus, so a stays unchanged. The addition is in base units,
			' e.g. 90 plus 3 gives 93.
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(a)
			result._value += b._Value
			Return result
		End Operator

		''' <summary> Subtrahiert einen Loglevelbonus von einem Filter Z - bewerteten Schalleistungspegel </summary>
		''' <returns> Messwert vom Typ <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter"/> - gleiche Einstellungen wie <paramref name="a"/> </returns>
		Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
			' The initializer runs after the copy constructor and overwrites the copied value,
			' e.g. 90 minus 3 gives 87.
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(a) With {
				._value = a._value - b._Value}
			Return result
		End Operator

#Region "Value-Property"

		''' <summary> Wert in Basiseinheit </summary>
		Public Overloads Property Value() As Double
			Get
				' Forwards unchanged to the base property.
				Return MyBase.Value
			End Get
			Set(value As Double)
				MyBase.Value = value
			End Set
		End Property

		''' <summary> Wert in gewünschter Einheit (nach Umrechnung) </summary>
		Public Overloads Property Value(u As UnitsEnum) As Double
			Get
				Return MyBase.Value(u)
			End Get
			Set(value As Double)
				MyBase.Value(u) = value
			End Set
		End Property

#End Region

#End Region

#Region "Public Functions"

		''' <summary> Erstellt eine Kopie des <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter"/> </summary>
		Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
			If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter Then Throw New Exception("wrong DeepCopy called")
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter(Me)
			Return result
		End Function

		''' <summary> Kopiert den Inhalt der Klasse in ein Zielobjekt </summary>
		''' <param name="target"> Zielobjekt </param>
		Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter)
			If target Is Nothing Then Return
			' The base class copies its part first. The presentation settings are then copied into
			' the target's existing settings object.
			MyBase.DeepCopyInPlace(target)
			_presentationSettings.DeepCopyInPlace(target._presentationSettings)
			target._maxValueInBaseUnit = _maxValueInBaseUnit
			target._minValueInBaseUnit = _minValueInBaseUnit
			target._incrementInBaseUnit = _incrementInBaseUnit
		End Sub

#End Region
	End Class
End Namespace
