Option Strict On
Option Explicit On

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergy_A_Filter


#Region "Eigenschaften: Für Anzeige"


        ''' <summary>
        ''' Each instance has its own settings object: the constructors either create it or
        ''' deep-copy it from the source.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble


        ''' <summary>
        ''' Die Datenpräsentationseinheit, die aktuell vorliegt.
        ''' </summary>
        ''' <value>Die Datenpräsentationseinheit.</value>
        ''' <returns>Die aktuell vorliegende Datenpräsentationseinheit.</returns>
        Public Property PresentationUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum
            Set(ByVal value As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum)
                ' Prüfen und Ausnahme werfen
                If PresentationUnits.ContainsKey(value) = True Then
                    ' An unknown unit throws before assignment, so the active unit stays
                    ' unchanged.
                    _presentationSettings.ActiveUnit = value
                Else : Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
            Get
                Return _presentationSettings.ActiveUnit
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored settings object, not a copy. Changes made through it affect this
        ''' instance.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Filled once by the shared constructor and shared by all instances.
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
        ''' Der Wert in der gewählten Datenpräsentationseinheit.
        ''' </summary>
        ''' <value>Der Wert bezogen auf die Datenpräsentationseinheit.</value>
        ''' <returns>Der Wert.</returns>
        ''' <remarks>Die Empfehlung des NIST beachtend, wird geraten, die Eigenschaft mit dem Formatstring "G15" (15 signifikante Stellen) abzufragen: <code>Wert.ToString("G15")</code></remarks>
        Public Property PresentationValue As Double
            Get
                ' Unlike the read-only Z-filtered type, this value can also be set through the
                ' active unit.
                Return Value(PresentationUnit)
            End Get
            Set(ByVal Value As Double)
                ' Converted through Value(u) and stored in the base unit. It is not clamped to the
                ' min and max limits.
                Me.Value(PresentationUnit) = Value
            End Set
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
                ' The base unit and DefaultAndBase store the input unchanged. Any other unit must
                ' belong to SoundEnergy_A_Filter, otherwise InvalidCastException is thrown.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = Value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        ' DirectCast requires every non-base unit of this quantity to be a
                        ' DerivedUnit. Any other unit type throws here, whereas the Z-filtered
                        ' type passes such values through unchanged.
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(Value)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Set
            Get
                ' Reads back with the unit that is active now, so a change of PresentationUnit
                ' after setting changes the value shown.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Der größte Wert, auf den der Anwender einstellen kann.
        ''' </summary>
        ''' <value>Der zu große Wert, kleinere sind gültig.</value>
        ''' <returns>Der größte Wert.</returns>
        Public Property PresentationMaxValue As Double
            Set(ByVal Value As Double)
                ' Same unit rules as PresentationMinValue: base unit and DefaultAndBase unchanged,
                ' other units converted, foreign units rejected.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = Value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(Value)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Set
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Der kleinste Wert, um den der Wert geändert werden kann.
        ''' </summary>
        ''' <value>Der nächste mögliche Wert.</value>
        ''' <returns>Der kleinste Schritt der Wertänderung.</returns>
        Public Property PresentationIncrement As Double
            Set(ByVal Value As Double)
                ' Same unit rules as PresentationMinValue. The increment is converted like an
                ' absolute value, not like a difference.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = Value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(Value)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Set
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else : Throw New InvalidCastException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Works in the base unit without conversion. Nothing checks that min is at most max or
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
        ''' Runs once per type. It takes the unit dictionary from _unitsystem.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub


        ''' <summary>
        ''' Copy constructor. The settings are deep-copied so the copy owns them, and the limits are
        ''' copied as plain doubles.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly)
            MyBase.New(sourceObject)
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Erstellt eine neue Instanz der Klasse PhysicalQuantityOfDoublePresentation.
        ''' </summary>
        ''' <param name="iname">Der Name der physikalischen Größe.</param>
        ''' <param name="invalue">Der aktuelle Wert der physikalischen Größe, der intern immer in der Einheit der physikalischen Größe vorliegt.</param>
        ''' <param name="minValue">Der kleinste einstellbare Wert in der Grundeinheit.</param>
        ''' <param name="maxValue">Der größte einstellbare Wert in der Grundeinheit.</param>
        ''' <param name="increment">Die nächstgrößere oder nächstkleinere Wertänderung in der Grundeinheit.</param>
        Public Sub New(ByVal iname As String, Optional ByVal invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            ' With only a name given, the quantity starts at 0 in the base unit, has no limits and
            ' uses an increment of 1.
            MyBase.New(invalue)
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        Public Sub New(ByVal iname As String, ByVal invalue As PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            ' The value comes from another A-filtered quantity, and the limits are given in the
            ' base unit.
            MyBase.New(invalue)
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

#End Region


#Region "funktionelle Eigenschaften: für Name und Anzeige"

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
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        Public Overrides Function ToString() As String
            ' Example: a presentation value of 12.3456 with the default format gives "12.35", then
            ' a space, then the symbol of the active unit.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region


#Region "ab Klasse PhysicalQuantityOfDoublePresentationBase"

#Region "Eigenschaft Value"

        ''' <summary>
        ''' Gibt den Wert in der Grundeinheit der physikalischen Größe zurück bzw. setzt diesen.
        ''' </summary>
        ''' <value>Der Wert in der Grundeinheit.</value>
        ''' <returns>Der Wert in der Grundeinheit der physikalischen Größe.</returns>
        ''' <remarks>Die Empfehlung des NIST beachtend, wird geraten, die Eigenschaft mit dem Formatstring "G15" abzufragen :
        ''' <code>Wert.ToString("G15")</code></remarks>
        Public Shadows Property Value As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Gibt den Wert in der angegebenen Einheit der physikalischen Größe zurück bzw. setzt diesen.
        ''' </summary>
        ''' <param name="u">Die Einheit, in der gelesen bzw. gesetzt werden soll. Bei DefaultAndBase wird die Grundeinheit angenommen.</param>
        ''' <value> Der neue Wert in der angegebenen Einheit</value>
        ''' <returns>Der Wert in der angegebenen Einheit</returns>
        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase read _value directly. A unit of another
                ' quantity throws NotImplementedException here, while the Presentation properties
                ' throw InvalidCastException for the same case.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else : Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Always stored in the base unit, so later unit changes never alter the stored
                ' value.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim pu As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                        Dim du As Units.DerivedUnit = DirectCast(pu, Units.DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else : Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#End Region

#End Region


#Region "deep copy"

        ''' <summary>
        ''' The copy constructor deep-copies the settings and copies the limits, so the result
        ''' shares no settings object with this instance.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter(Me)
        End Function

        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter)
            ' A Nothing target is ignored without an error.
            If target Is Nothing Then Exit Sub
            ' The base part is copied first. The settings are then copied into the target's
            ' existing settings object rather than replacing the reference, and the target's min,
            ' max and increment are overwritten with this instance's values.
            MyBase.DeepCopyInPlace(target)
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target.MaxValueInBaseUnit = Me.MaxValueInBaseUnit
            target.MinValueInBaseUnit = Me.MinValueInBaseUnit
            target.IncrementInBaseUnit = Me.IncrementInBaseUnit
        End Sub

#End Region

    End Class

End Namespace
