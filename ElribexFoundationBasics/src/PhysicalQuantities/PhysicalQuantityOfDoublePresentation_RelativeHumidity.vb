' Mutable relative-humidity quantity with presentation data: the value, minimum, maximum and
' increment are stored in the base unit, while the active unit, name and number format live in a
' PresentationSettingsOfDouble. The value, limit and increment properties and the unit-indexed
' Value convert on access: the base unit and DefaultAndBase pass numbers through unchanged, while
' any other relative-humidity unit goes through its DerivedUnit conversion. PresentationValue can
' be written and is converted back to the base unit before storing. The + and - operators return
' new copies of the left operand, and DeepCopyInPlace lets the base type copy its part before
' copying settings and limits.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_RelativeHumidity
        Inherits PhysicalQuantityOfDouble_RelativeHumidity

#Region "Eigenschaften Presentation"
        ''' <summary>
        ''' Die präsenzierte Einheit mit ihren Zusatzdaten (wie z.B. Symbol), 
        ''' diese müssen aber von Name abgerufen werden (PresentationUnit.Item(Name) -&gt; z.B. .item(Degree))
        ''' </summary>
        ''' <value>Die Einheit</value>
        ''' <returns>Die Einheit mit Zusatzdaten</returns>
        ''' <remarks>Verwendung: PresentationUnit.Item(Name)!-&gt; z.B. .item(UnitsEnum.Degree) </remarks>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, so it is read from and written to
                ' whatever settings instance this object holds.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only units present in the type's shared unit dictionary are accepted; any other
                ' value throws ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live settings object, not a copy, so changes made through it affect this
        ''' instance's unit, format and name.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Overloads Property PresentationValue As Double
            Get
                ' Delegates to the unit-indexed Value below, e.g. with the active unit equal to
                ' the base unit the stored _value is returned unchanged.
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing converts from the active unit back to the base unit before storing, so
                ' _value stays a base-unit number whichever unit is active.
                Me.Value(PresentationUnit) = value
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

        Public Property PresentationMinValue As Double
            Get
                ' The base unit and DefaultAndBase both mean no conversion; Or evaluates both
                ' comparisons, which has no side effects here.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                End If

                ' Any other unit must belong to relative humidity, or InvalidCastException is
                ' thrown; CType then also throws InvalidCastException if the unit is not a
                ' DerivedUnit.
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    Return d.ConvertInternalToDisplayed(_minValueInBaseUnit)
                Else
                    Throw New InvalidCastException()
                End If

            End Get
            Set(value As Double)
                ' Mirrors the getter: a base-unit value is stored raw and the property returns
                ' early, skipping the unit lookup.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                    Exit Property
                End If


                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    ' The displayed value is converted to the internal base value before storing,
                    ' so the stored limit is independent of the active unit.
                    _minValueInBaseUnit = d.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same pattern as PresentationMinValue, applied to the maximum; an unbounded default stays
        ''' in storage as Double.PositiveInfinity.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                End If


                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    Return d.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                Else
                    Throw New InvalidCastException()
                End If

            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                    Exit Property
                End If


                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    _maxValueInBaseUnit = d.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same pattern again for the increment, which defaults to 1 in the base unit.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                End If

                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    Return d.ConvertInternalToDisplayed(_incrementInBaseUnit)
                Else
                    Throw New InvalidCastException()
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                    Exit Property
                End If


                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    _incrementInBaseUnit = d.ConvertDisplayedToInternal(value)
                Else
                    Throw New InvalidCastException()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored limits without conversion; the copy constructor reads these
        ''' from the source interface.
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


#End Region

#Region "Methods"
        ''' <summary>
        ''' Ausgabe als Double
        ''' </summary>
        ''' <returns>Ergebnis der Ausgabe</returns>
        Public Overrides Function ToString() As String
            ' With format "######0.##" and a value of 45 in the active unit, the result is "45"
            ' followed by a space and the unit's UnitSymbol; the dictionary lookup throws
            ' KeyNotFoundException if the active unit is missing from PresentationUnits.
            Return PresentationValue.ToString(PresentationFormat) + " " + PresentationUnits(PresentationUnit).UnitSymbol
        End Function


#End Region


#Region "Constructors"
        Shared Sub New()
            ' Runs once per type before first use, so PresentationUnits is ready for the unit
            ' check and ToString lookups of every instance.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly)
            ' The base part copies the stored value; the settings are then taken through DeepCopy
            ' instead of sharing the source's reference.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_RelativeHumidity_readonly))
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Standard-Konstruktor für PQ-Objekt. Typischerweise werden diese
        ''' als ein Modul-Objekt definiert!
        ''' Dann wird die Definition im Konstruktor nur einmal durchgeführt!
        ''' </summary>
        ''' <param name="iname">Name des PQ-Objekts</param>
        ''' <param name="invalue">Belegungswert im Modul</param>
        ''' <param name="minValue">Minimalwert des Elements (optional, Defaultwert: Double.NegativeInfinity</param>
        ''' <param name="maxValue">Maximalwert des Elements (optional, Defaultwert: Double.PositiveInfinity</param>
        ''' <param name="increment">Inkrement des Elements (optional, Defaultwert: 1</param>
        Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            ' invalue defaults to 0 and is stored as a base-unit number; the settings start in the
            ' base unit with the format "######0.##".
            MyBase.New(invalue)
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Standard-Konstruktor für PQ-Objekt. Typischerweise werden diese
        ''' als ein Modul-Objekt definiert!
        ''' Dann wird die Definition im Konstruktor nur einmal durchgeführt!
        ''' </summary>
        ''' <param name="iname">Name des PQ-Objekts</param>
        ''' <param name="invalue">Belegungswert im Modul</param>
        ''' <param name="minValue">Minimalwert des Elements (optional, Defaultwert: Double.NegativeInfinity</param>
        ''' <param name="maxValue">Maximalwert des Elements (optional, Defaultwert: Double.PositiveInfinity</param>
        ''' <param name="increment">Inkrement des Elements (optional, Defaultwert: 1</param>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_RelativeHumidity_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            ' Takes the value from another relative-humidity quantity; the limits and increment
            ' are still given in base units.
            MyBase.New(invalue)
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

#End Region

        Public ReadOnly Property Name As String
            Get
                ' The name comes from the settings, so it follows them when they are copied and
                ' cannot be set through this property.
                Return _presentationSettings.Name
            End Get
        End Property

#Region "Methods"
        ''' <summary>
        ''' Ausgabe als Double
        ''' </summary>
        ''' <param name="format">Format mit der der Wert zurückgegeben werden soll</param>
        ''' <returns>Ergebnis der Ausgabe</returns>
        Public Overloads Function ToString(format As String) As String
            ' Formats only the number in the active unit with the caller's format; no unit symbol
            ' is appended.
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region


#Region "Operators"
        ''' <summary>
        ''' Addition. Addiert das PQ auf das Zielobjekt, wenn dieses eine veränderbare PQ Variable
        ''' ist. Wenn das Zielobjekt eine PQ-Konstante ist, wird eine Exception geworfen.
        ''' </summary>
        ''' <param name="a">Das Ziel der Addition (als Kopie, wenn es eine Variable ist)</param>
        ''' <param name="b">Das hinzuzufügende Element</param>
        ''' <returns>Die Summe der beiden Elemente als (neue) Variable ohne Beziehung 
        ''' zu einem Ursprungselement</returns>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_RelativeHumidity,
                                 b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDoublePresentation_RelativeHumidity

            ' A new quantity is copied from a, keeping its settings and limits, so a itself is not
            ' modified by the operator.
            Dim erg = New PhysicalQuantityOfDoublePresentation_RelativeHumidity(a)

            ' Both operands hold base-unit values, so they are added directly, e.g. 40 + 15 gives
            ' 55 in the base unit.
            erg._value += b._value

            Return erg
        End Operator

        ''' <summary>
        ''' Subtraktion. Subtrahiert das PQ vom Zielobjekt, wenn dieses eine veränderbare PQ Variable
        ''' ist. Wenn das Zielobjekt eine PQ-Konstante ist, wird eine Exception geworfen.
        ''' </summary>
        ''' <param name="a">Das Ziel der Subtration  (als Kopie, wenn es eine Variable ist)</param>
        ''' <param name="b">Das abzuziehende Element</param>
        ''' <returns>Die Differenz der beiden Elemente als (neue) Variable ohne Beziehung 
        ''' zu einem Ursprungselement</returns>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_RelativeHumidity,
                                 b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDoublePresentation_RelativeHumidity

            Dim erg = New PhysicalQuantityOfDoublePresentation_RelativeHumidity(a)

            ' Same pattern as +, e.g. 40 - 15 leaves 25 in the base unit, displayed in a's active
            ' unit.
            erg._value -= b._value

            Return erg
        End Operator


#End Region

#Region "Value"
        ''' <summary>
        ''' Overloads the base Value with raw base-unit access; nothing is converted or checked
        ''' against the limits.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase return the stored number unchanged; for
                ' example, reading in the base unit after setting 55 gives 55.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                End If

                ' Unlike the Presentation* properties, a unit of another quantity throws
                ' NotImplementedException here; a relative-humidity unit that is not a DerivedUnit
                ' makes CType throw InvalidCastException.
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    Return d.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException()
                End If
            End Get
            Set(value As Double)
                ' Mirrors the getter: a base-unit value is stored raw, while other units are
                ' converted to the base unit first.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = value
                    Exit Property
                End If

                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)

                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim d As DerivedUnit = CType(pu, DerivedUnit)
                    _value = d.ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException()
                End If
            End Set
        End Property
#End Region


#Region "Code generated"
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RelativeHumidity
            If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_RelativeHumidity) Then Throw New Exception("wrong DeepCopy called")
            ' Returns a new instance built through the copy constructor, which reads the source
            ' through its read-only interface.
            Return New PhysicalQuantityOfDoublePresentation_RelativeHumidity(Me)
        End Function

        ''' <summary>
        ''' A Nothing target is ignored. Otherwise the base type copies its part first, then the
        ''' settings are copied into the target's own settings object, keeping its reference, and
        ''' the limits are copied raw in base units.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_RelativeHumidity)
            If target Is Nothing Then Exit Sub
            MyBase.DeepCopyInPlace(target)
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

#End Region

    End Class

End Namespace
