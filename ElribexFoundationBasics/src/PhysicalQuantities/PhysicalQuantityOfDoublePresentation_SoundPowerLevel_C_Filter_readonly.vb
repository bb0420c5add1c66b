Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
	''' <summary>
	''' Die Klasse <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly"/> repräsentiert einen Messwert vom Typ <see cref="PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly"/>.
	''' </summary>
	Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly
		Inherits PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
		Implements IDeepCloneAndDeepCopy

#Region "Public Properties"

		''' <summary> Gibt die in der Benutzeroberfläche aktuell eingestelle Einheit an. </summary>
		''' <remarks> Intern wird immer die Basiseinheit benutzt. Werte werden bei Zugriff auf die Werte der Klasse 
		''' in die hier als <see cref="PresentationUnit"/> angegebene Einheit umgerechnet. </remarks>
		Public Property PresentationUnit() As UnitsEnum
			Get
				' The active unit lives in the presentation settings, so every instance sharing
				' those settings also shares the unit.
				Return _presentationSettings.ActiveUnit
			End Get
			Set
				' Only units listed in PresentationUnits are accepted. Any other unit raises
				' ArgumentException and leaves the active unit as it was.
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
				' Reads the base-class value converted to the active unit. The cast selects the
				' base indexer taking a unit.
				Return DirectCast(Me, PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)(PresentationUnit)
			End Get
			Set
				' This type is read-only, so assigning a presentation value always throws
				' MemberAccessException.
				Throw New MemberAccessException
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
				' Converts with the unit active at the time of the call. Changing PresentationUnit
				' later changes what this returns, not the stored base value.
				Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
			End Get
			Set(Value As Double)
				' The value passed in is read in the active unit. Switch the unit before setting
				' limits in a different unit.
				_minValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
			End Set
		End Property

		''' <summary> Der größte erlaubte Wert entsprechend <see cref="PresentationUnit"/> umgerechnet </summary>
		Public Property PresentationMaxValue() As Double
			Get
				Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
			End Get
			Set(Value As Double)
				_maxValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
			End Set
		End Property

		''' <summary> Inkrement-Wert in der aktuellen Einheit </summary>
		Public Property PresentationIncrement() As Double
			Get
				Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
			End Get
			Set(Value As Double)
				_incrementInBaseUnit = ConvertPresentationValueToBaseValue(Value)
			End Set
		End Property

		''' <summary> Der kleinste gespeicherte Wert in der Basiseinheit </summary>
		Public Property MinValueInBaseUnit() As Double
			Get
				Return _minValueInBaseUnit
			End Get
			Set(value As Double)
				' Stored without checks. Min, max and increment may be set in any order, and
				' nothing here keeps min at or below max.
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
			' The unit symbol comes from the shared unit dictionary, so the active unit must be a
			' key there.
			Return String.Concat(PresentationValue.ToString(PresentationFormat), " ", PresentationUnits(PresentationUnit).UnitSymbol)
		End Function

#End Region

#Region "Shared"
		Shared ReadOnly _presentationUnits As ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)

		Shared Sub New()
			' Runs once per type. Its dictionary is the list of units PresentationUnit accepts.
			_presentationUnits = _unitsystem.GetDictionary()
		End Sub
#End Region

#Region "Constructors"

		''' <summary> Erstellt eine Kopie eines Wertes </summary>
		''' <param name="sourceObject"> Objekt, das kopiert werden soll </param>
		Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly)
			MyBase.New(sourceObject)
			' Settings are deep-copied so that unit or format changes on the copy do not reach the
			' source. The limits are plain doubles and are copied by value.
			_presentationSettings = sourceObject.PresentationSettings.DeepCopy
			_maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
			_minValueInBaseUnit = sourceObject.MinValueInBaseUnit
			_incrementInBaseUnit = sourceObject.IncrementInBaseUnit
		End Sub

		''' <summary> Erstellt ein neues <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly"/> mit gegebenen Einheiten und Limits  </summary>
		''' <param name="name"> Name des physikalkischen Messwerts. </param>
		''' <param name="valueInBaseUnit"> Wert in der Basiseinheit  </param>
		''' <param name="minValueInBaseUnit"> Minimalwert in der Basiseinheit </param>
		''' <param name="maxValueInBaseUnit"> Maximal erlaubter Wert in der Basiseinheit </param>
		''' <param name="incrementInBaseUnit"> Inkrement-Wert in der Basiseinheit </param>
		Public Sub New(name As String, valueInBaseUnit As Double,
					   Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
			MyBase.New(valueInBaseUnit)
			' A new instance starts in the base unit. The format shows up to two decimals and at
			' least one integer digit, e.g. 93.456 gives "93.46" and 93 gives "93".
			_presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
			' The default limits of negative and positive infinity mean unbounded. The default
			' increment is 1.0 in base units.
			_maxValueInBaseUnit = maxValueInBaseUnit
			_minValueInBaseUnit = minValueInBaseUnit
			_incrementInBaseUnit = incrementInBaseUnit
		End Sub

		''' <summary> Erstellt ein neues <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly"/> mit gegebenen Einheiten und Limits  </summary>
		''' <param name="name"> Name des physikalkischen Messwerts. </param>
		''' <param name="valueInBaseUnit"> Wert in der Basiseinheit  </param>
		''' <param name="minValueInBaseUnit"> Minimalwert in der Basiseinheit </param>
		''' <param name="maxValueInBaseUnit"> Maximal erlaubter Wert in der Basiseinheit </param>
		''' <param name="incrementInBaseUnit"> Inkrement-Wert in der Basiseinheit </param>
		Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly,
					   Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
			MyBase.New(valueInBaseUnit)
			_presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
			_maxValueInBaseUnit = maxValueInBaseUnit
			_minValueInBaseUnit = minValueInBaseUnit
			_incrementInBaseUnit = incrementInBaseUnit
		End Sub

		''' <summary> Erstellt ein neues <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly"/> mit gegebenen Einheiten und Limits  </summary>
		''' <param name="presentationSettings"> Einstellungen zur Anzeige. </param>
		''' <param name="valueInPresentationUnit"> Wert in der Anzeigen-Einheit  </param>
		''' <param name="minValueInPresentationUnit"> Minimalwert in der Anzeigen-Einheit </param>
		''' <param name="maxValueInPresentationUnit"> Maximal erlaubter Wert in der Anzeigen-Einheit </param>
		''' <param name="incrementInPresentationUnit"> Inkrement-Wert in der Anzeigen-Einheit </param>
		Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double,
					   Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
			' The base constructor must run first and the instance has no settings yet. So the
			' shared overload is used, with the unit taken directly from the passed settings.
			MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
			If presentationSettings IsNot Nothing Then
				' Settings must be assigned before the limits below. Those conversions use
				' PresentationUnit, which reads from _presentationSettings.
				_presentationSettings = presentationSettings.DeepCopy
				_maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
				_minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
				_incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
			End If
		End Sub

		Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
			Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
		End Function

		''' <summary>
		''' The unit must belong to the C-filter sound power level quantity, otherwise
		''' InvalidCastException is thrown. Units that are not DerivedUnit, such as the base unit,
		''' pass the value through unchanged.
		''' </summary>
		Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
			Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
			If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
				Dim du As DerivedUnit = TryCast(u, DerivedUnit)
				If du IsNot Nothing Then Return du.ConvertDisplayedToInternal(presentationValue) Else Return presentationValue
			Else
				Throw New InvalidCastException
			End If
		End Function

		Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
			Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
		End Function

		''' <summary>
		''' Mirror of the conversion above with the same unit rules. It maps base to displayed
		''' instead.
		''' </summary>
		Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
			Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
			If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
				Dim du As DerivedUnit = TryCast(u, DerivedUnit)
				If du IsNot Nothing Then Return du.ConvertInternalToDisplayed(baseValue) Else Return baseValue
			Else
				Throw New InvalidCastException
			End If
		End Function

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
			' Uses the same unit as PresentationValue but with the caller's format instead of
			' PresentationFormat.
			Return DirectCast(Me, PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)(_presentationSettings.ActiveUnit).ToString(format)
		End Function

#End Region

#Region "Operatoren und Kopien"

		''' <summary> Addiert einen Loglevelbonus zu einem C-Bewerteten Messwert </summary>
		''' <returns> Messwert vom Typ <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter"/> - gleiche Einstellungen wie <paramref name="a"/> </returns>
		Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
			' The result is a new writable instance built from a, so a itself is never changed.
			' The bonus is added in base units, e.g. 90 plus a bonus of 3 gives 93.
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(a)
			' The field is written directly, so no limit check from the shown code runs on the
			' sum.
			result._value += b._value
			Return result
		End Operator

		''' <summary> Subtrahiert einen Loglevelbonus von einem C-Bewerteten Messwert </summary>
		''' <returns> Messwert vom Typ <see cref="PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter"/> - gleiche Einstellungen wie <paramref name="a"/> </returns>
		Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(a)
			' Same as the addition but subtracting, e.g. 90 minus a bonus of 3 gives 87.
			result._value -= b._value
			Return result
		End Operator

		''' <summary> Erstellt eine exakte Kopie einer Eigenschaft </summary>
		Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
			If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
			Dim result As New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(Me)
			Return result
		End Function

		''' <summary> Kopiert das Objekt in die angegebenen Zielinstanz </summary>
		''' <param name="target"> Zielobjekt </param>
		Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter)
			' A Nothing target is ignored without error.
			If target Is Nothing Then Return
			' The value, the presentation settings and the target's min, max and increment are
			' written here.
			target._value = _value
			_presentationSettings.DeepCopyInPlace(target._presentationSettings)
			target.MaxValueInBaseUnit = _maxValueInBaseUnit
			target.MinValueInBaseUnit = _minValueInBaseUnit
			target.IncrementInBaseUnit = _incrementInBaseUnit
		End Sub

#End Region

#Region "Implements IDeepCloneAndDeepCopy"
		Protected Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
			Dim targetTyped As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
			' DirectCast throws InvalidCastException for any object that is not the writable
			' C-filter type. Nothing passes through and is then ignored by DeepCopyInPlace.
			targetTyped = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter)
			Me.DeepCopyInPlace(targetTyped)
		End Sub
#End Region
	End Class


End Namespace
