Option Strict On
Option Explicit On

Namespace PhysicalQuantities


    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly


#Region "Eigenschaften: Für Anzeige"

        ''' <summary>
        ''' Referenz auf die Datenpräsentationseinstellungen.
        ''' </summary>
        Private _presentationSettings As PresentationSettingsOfDouble


        ''' <summary>
        ''' Die Datenpräsentationseinheit, die aktuell vorliegt.
        ''' </summary>
        ''' <value>Die Datenpräsentationseinheit.</value>
        ''' <returns>Die aktuell vorliegende Datenpräsentationseinheit.</returns>
        Public Property PresentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Set(ByVal value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                ' Prüfen und Ausnahme werfen
                If PresentationUnits.ContainsKey(value) = True Then
                    ' Only units listed in PresentationUnits are accepted. An unknown unit throws
                    ' before anything is assigned, so the active unit stays as it was.
                    _presentationSettings.ActiveUnit = value
                Else : Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
            Get
                Return _presentationSettings.ActiveUnit
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored settings object itself, not a copy. Changing its unit, format or name
        ''' through this reference changes this instance.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Filled once by the shared constructor and shared by all instances. Every instance
        ''' therefore offers the same set of units.
        ''' </summary>
        Private Shared ReadOnly _presentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
        ''' <summary>
        ''' Sammlung aller Einheiten für die Datenpräsentation.
        ''' <para>Das Feld ist nur lesend.</para>
        ''' </summary>
        ''' <value>Das Feld ist nur lesend.</value>
        ''' <returns>Die Einheitensammlung</returns>
        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum, Elribex.Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Der Wert für die Datenpräsentation.
        ''' </summary>
        ''' <returns>Der Wert.</returns>
        Public Property PresentationValue As Double
            Set(ByVal value As Double)
                ' Always throws, because this read-only type gives no way to change the value
                ' through the display unit. Use the editable type for that.
                Throw New System.MemberAccessException
            End Set
            Get
                ' Reads the value through the default property with the active unit, so the result
                ' follows any later change of PresentationUnit.
                Return Me(PresentationUnit)
            End Get
        End Property

        ''' <summary>
        ''' Die aktuelle Datenpräsentationsformatierung.
        ''' </summary>
        ''' <value>Die Datenpräsentationsformatierung.</value>
        ''' <returns>Die aktuell vorliegende Datenpräsentationsformatierung.</returns>
        Public Property PresentationFormat As String
            Set(ByVal Value As String)
                _presentationSettings.ActiveFormat = Value
            End Set
            Get
                Return _presentationSettings.ActiveFormat
            End Get
        End Property

        ''' <summary>
        ''' Der kleinste Wert, auf den der Anwender einstellen kann.
        ''' </summary>
        ''' <value>Der zu kleine Wert, größere sind gültig.</value>
        ''' <returns>Der kleinste Wert.</returns>
        Public Property PresentationMinValue As Double
            Set(ByVal Value As Double)
                ' Converted with the unit that is active at the moment of the call and stored in
                ' the base unit. Switching PresentationUnit later changes what the getter shows,
                ' not the stored limit.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
            Get
                ' Converted back with the unit that is active now, so the result can differ from
                ' the value that was set if the unit has changed in between.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
        End Property

        ''' <summary>
        ''' Der größte Wert, auf den der Anwender einstellen kann.
        ''' </summary>
        ''' <value>Der zu große Wert, kleinere sind gültig.</value>
        ''' <returns>Der größte Wert.</returns>
        Public Property PresentationMaxValue As Double
            Set(ByVal Value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
        End Property

        ''' <summary>
        ''' Der kleinste Wert, um den der Wert geändert werden kann.
        ''' </summary>
        ''' <value>Der nächste mögliche Wert.</value>
        ''' <returns>Der kleinste Schritt der Wertänderung.</returns>
        Public Property PresentationIncrement As Double
            Set(ByVal Value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(Value)
            End Set
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
        End Property

        ''' <summary>
        ''' Works in the base unit without any conversion. Nothing checks that min is at most max or
        ''' that the increment is positive.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double
            Set(ByVal Value As Double)
                _minValueInBaseUnit = Value
            End Set
            Get
                Return _minValueInBaseUnit
            End Get
        End Property

        Public Property MaxValueInBaseUnit As Double
            Set(ByVal Value As Double)
                _maxValueInBaseUnit = Value
            End Set
            Get
                Return _maxValueInBaseUnit
            End Get
        End Property

        Public Property IncrementInBaseUnit As Double
            Set(ByVal Value As Double)
                _incrementInBaseUnit = Value
            End Set
            Get
                Return _incrementInBaseUnit
            End Get
        End Property

#End Region


#Region "Konstruktoren"

        ''' <summary>
        ''' Runs once per type before first use. It takes the unit dictionary from _unitsystem.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' Copy constructor. The settings are deep-copied so the copy can change its unit or format
        ''' on its own, and the limits are copied as plain doubles. A Nothing source fails at the
        ''' latest when PresentationSettings is read.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Erstellt eine neue Instanz der Klasse PhysicalQuantityOfDoublePresentation.
        ''' <para>Es werden intern Standardeinstellungen für die Datenpräsentation gesetzt, die zur Werte-Eigenschaft passen.</para>
        ''' </summary>
        ''' <param name="name">Der Name der physikalischen Größe.</param>
        ''' <param name="valueInBaseUnit">Der aktuelle Wert der physikalischen Größe, der intern immer in der Einheit der physikalischen Größe vorliegt.</param>
        ''' <param name="minValueInBaseUnit">Der kleinste einstellbare Wert in der Grundeinheit.</param>
        ''' <param name="maxValueInBaseUnit">Der größte einstellbare Wert in der Grundeinheit.</param>
        ''' <param name="incrementInBaseUnit">Die nächstgrößere oder nächstkleinere Wertänderung in der Grundeinheit.</param>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As Double,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            ' New settings start in the base unit with the format "######0.##", which gives at
            ' most two decimals and at least one digit before the point. Examples: 12.3456 becomes
            ' "12.35", 3.0 becomes "3" and 0.5 becomes "0.5".
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Same defaults as the constructor above, but the value is taken from another Z-filtered
        ''' level quantity instead of a double.
        ''' </summary>
        Public Sub New(ByVal name As String,
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly,
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity,
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity,
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Erstellt eine neue Instanz der Klasse PhysicalQuantityOfDoublePresentation.
        ''' </summary>
        ''' <param name="presentationSettings">Die Datenpräsentationseinstellung.</param>
        ''' <param name="valueInPresentationUnit">Der Wert der physikalischen Größe in Datenpräsentationseinheit.</param>
        ''' <param name="minValueInPresentationUnit">Der kleinste einstellbare Wert in der Datenpräsentationseinheit.</param>
        ''' <param name="maxValueInPresentationUnit">Der größte einstellbare Wert in der Datenpräsentationseinheit.</param>
        ''' <param name="incrementInPresentationUnit">Die nächstgrößere oder nächstkleinere Wertänderung in der Datenpräsentationseinheit.</param>
        Public Sub New(
                     ByVal presentationSettings As PresentationSettingsOfDouble,
                     ByVal valueInPresentationUnit As Double,
                     Optional minValueInPresentationUnit As Double = Double.NegativeInfinity,
                     Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity,
                     Optional incrementInPresentationUnit As Double = 1)
            ' The value has to be converted before the base constructor runs, so the shared
            ' overload is used with the settings' own unit. Instance members cannot be used yet,
            ' because _presentationSettings is still unset.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings Is Nothing Then Exit Sub

            ' A copy is stored, so later changes to the caller's settings object do not reach this
            ' instance.
            _presentationSettings = presentationSettings.DeepCopy

            ' These conversions must come after _presentationSettings is assigned, because the
            ' instance overload reads PresentationUnit from it. The limits are therefore given in
            ' the unit of the settings that were passed in.
            _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)

        End Sub

#End Region


#Region "funktionelle Eigenschaften: für Anzeige"

        ''' <summary>
        ''' Rechnet den Wert in der Datenpräsentationseinheit in den Wert in der Grundeinheit um.
        ''' </summary>
        ''' <param name="presentationValue">Der Wert in der Datenpräsentationseinheit.</param>
        ''' <returns>Der umgerechnete Wert, der Wert in der Grundeinheit.</returns>
        Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
            ' Uses the unit that is active now, so the same input converts differently after
            ' PresentationUnit changes.
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Rechnet den Wert in der Datenpräsentationseinheit in den Wert in der Grundeinheit um.
        ''' </summary>
        ''' <param name="presentationUnit">Die Daten-Einheit: Diese Funktion arbeitet unabhängig von der im Objekt aktuellen Einheit.</param>
        ''' <param name="presentationValue">Der Wert in der Datenpräsentationseinheit.</param>
        ''' <returns>Der umgerechnete Wert, der Wert in der Grundeinheit.</returns>
        Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As Units.UnitsEnum,
                                                            ByVal presentationValue As Double) As Double

            ' Only units belonging to SoundEnergyLevel_Z_Filter are accepted. A unit of another
            ' quantity throws InvalidCastException.
            Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then

                ' A unit that is not a DerivedUnit counts as the base unit, and the value passes
                ' through unchanged.
                Dim du As Units.DerivedUnit = TryCast(pu, Units.DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertDisplayedToInternal(presentationValue)
                Else : Return presentationValue
                End If

            Else : Throw New InvalidCastException
            End If

        End Function


        ''' <summary>
        ''' Rechnet den Wert in der Grundeinheit in den Wert in der Datenpräsentationseinheit um.
        ''' </summary>
        ''' <param name="baseValue">Der Wert in der Grundeinheit.</param>
        ''' <returns>Der umgerechnete Wert, der Wert in der Datenpräsentationseinheit.</returns>
        Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Rechnet den Wert in der Grundeinheit in den Wert in der Datenpräsentationseinheit um.
        ''' </summary>
        ''' <param name="presentationUnit">Die Daten-Einheit: Diese Funktion arbeitet unabhängig von der im Objekt aktuellen Einheit.</param>
        ''' <param name="baseValue">Der Wert in der Grundeinheit.</param>
        ''' <returns>Der umgerechnete Wert, der Wert in der Datenpräsentationseinheit.</returns>
        Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As Units.UnitsEnum,
                                                            ByVal baseValue As Double) As Double

            ' Inverse of ConvertPresentationValueToBaseValue, with the same rules for foreign
            ' units and for units that are not derived.
            Dim pU As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(presentationUnit)
            If pU.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then
                Dim DU As Units.DerivedUnit = TryCast(pU, Units.DerivedUnit)
                If DU IsNot Nothing Then
                    Return DU.ConvertInternalToDisplayed(baseValue)
                Else : Return baseValue
                End If
            Else : Throw New InvalidCastException
            End If

        End Function

#Region "Name und Wert als Zeichenkette für die Anzeige"

        ''' <summary>
        ''' Gibt den Namen der physikalischen Größe zurück.
        ''' </summary>
        ''' <value>Der Name der physikalischen Größe.</value>
        ''' <returns>Der Name der physikalischen Größe.</returns>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Die Anzeige in der angegebenen Formatierung.
        ''' </summary>
        ''' <param name="format">Die Formatierung, siehe .NET Formatierung.</param>
        ''' <returns>Die Anzeige als Zeichenkette.</returns>
        Public Overloads Function ToString(ByVal format As String) As String
            ' Formats in the active unit without a unit symbol, unlike the parameterless ToString.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#End Region


#Region "Mathematische Operatoren: +, -, *, /"

        ''' <summary>
        ''' The result is a new editable object built from a, so a itself is not changed. b's stored
        ''' value is added to the copy's base value without unit conversion and without any check
        ''' against the limits.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(a)
            result._value += b._value
            Return result
        End Operator

        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
            Dim result As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(a)
            result._value -= b._value
            Return result
        End Operator

        Public Overrides Function ToString() As String
            ' Example: a presentation value of 12.3456 with the default format gives "12.35", then
            ' a space, then the symbol of the active unit.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region


#Region "deep copy"

        ''' <summary>
        ''' Returns the editable type. Because it Shadows the base member, a call through a
        ''' base-typed reference gets the base DeepCopy instead.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
            If TypeOf Me IsNot PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter(Me)
        End Function

        ''' <summary>
        ''' Copies the value, the presentation settings, min, max and increment.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter)
            ' A Nothing target is ignored without an error.
            If target Is Nothing Then Return
            target._value = Me._value
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' DirectCast throws InvalidCastException for any other type. A Nothing target passes
            ' the cast and is then ignored by DeepCopyInPlace.
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

    End Class
End Namespace
