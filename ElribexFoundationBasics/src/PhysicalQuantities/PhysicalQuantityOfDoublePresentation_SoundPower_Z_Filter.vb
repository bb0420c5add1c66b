Option Explicit On 
Option Infer Off
Option Strict On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' Represents a SoundPower_Z_Filter quantity as double value.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundPower_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter

        ''' <summary>
        ''' This runs once per type before any instance is used. Every instance shares the one
        ''' dictionary that PresentationUnit validates against.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

#Region "Constructors"
        ''' <summary>
        ''' Erstellt eine Kopie des Quellobjekts.
        ''' </summary>
        ''' <param name="sourceObject">Quellobjekt</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are deep-copied so that changing the active unit or format on the copy
            ' does not affect the source. Min, max and increment are copied as base-unit values,
            ' so no conversion takes place.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        '''   Initializes a new instance of the <see cref="PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter" /> class.
        ''' </summary>
        ''' <param name = "iname">Kurzbezeichnung der Messgröße, welche u. a. als Name zur Identifizierung anhand von Konfigurationsdateien oder zur Bildunterschriftserstellung dient.</param>
        ''' <param name = "invalue">Wert der Größe in Basiseinheit.</param>
        ''' <param name = "increment">Größe, um die der Zahlenwert bei Veränderung in der Bedienoberfläche erhöht werden darf - in Basiseinheit.</param>
        Public Sub New(ByVal iname As String, _
                       Optional ByVal invalue As Double = 0, _
                       Optional minValue As Double = Double.NegativeInfinity, _
                       Optional maxValue As Double = Double.PositiveInfinity, _
                       Optional increment As Double = 1)
            ' The value is taken as already in the base unit and is not converted. The settings
            ' start with the base unit active and the format "######0.##", which prints at least
            ' one integer digit and up to two decimals: 1234.567 prints as "1234.57" and 0.5 as
            ' "0.5".
            MyBase.New(invalue)
            _presentationSettings = _
                New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            ' The defaults of negative and positive infinity with increment 1 leave the range
            ' unbounded. Nothing here checks that min is below max or that the increment is
            ' positive.
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter" /> class.
        ''' </summary>
        ''' <param name = "iname">Kurzbezeichnung der Messgröße, welche u. a. als Name zur Identifizierung anhand von Konfigurationsdateien oder zur Bildunterschriftserstellung dient.</param>
        ''' <param name = "invalue">Wert der Größe in Basiseinheit.</param>
        ''' <param name = "increment">Größe, um die der Zahlenwert bei Veränderung in der Bedienoberfläche erhöht werden darf - in Basiseinheit.</param>
        Public Sub New(ByVal iname As String, _
                       ByVal invalue As PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, _
                       Optional minValue As Double = Double.NegativeInfinity, _
                       Optional maxValue As Double = Double.PositiveInfinity, _
                       Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = _
                New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region

#Region "properties"

#Region "Name"
        ''' <summary>
        ''' Gets the Name of the value instance.
        ''' </summary>
        Public ReadOnly Property Name() As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property
#End Region ' Name

#Region "ValueOfUnitAsString"
        ''' <summary>
        ''' Return a string representation of the actual value in the active presentation unit formated with <paramref name="format" />.
        ''' </summary>
        ''' <param name="format">format</param>
        Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
#End Region

#End Region

#Region "Methods"

#Region "Value Property"
        Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.Value
            Get
                Return MyBase._value
            End Get
            Set(ByVal value As Double)
                MyBase._value = value
            End Set
        End Property

        Public Overloads Property Value(ByVal u As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.Value
            Get
                ' The base unit and DefaultAndBase skip the unit lookup and return the stored
                ' value untouched. Any other unit must belong to SoundPower_Z_Filter and must be a
                ' DerivedUnit, or DirectCast throws InvalidCastException. The readonly class's
                ' helpers use TryCast and pass the value through instead.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then ' niemals konvertieren, sondern einfach _value zurückgeben
                    Return MyBase._value
                Else
                    Dim tmpInstance As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tmpInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpInstanceConcrete As DerivedUnit = DirectCast(tmpInstance, DerivedUnit)
                        Return tmpInstanceConcrete.ConvertInternalToDisplayed(MyBase._value)
                    Else
                        ' A unit of another quantity raises NotImplementedException here, while
                        ' the Presentation* properties raise InvalidCastException for the same
                        ' case. Callers catching one type will not catch the other.
                        Throw New NotImplementedException
                    End If
                End If


            End Get
            Set(ByVal Value As Double)
                ' erst testen, ob u die baseunit oder die defaultandbase unit ist: Dann ist keine Konversion nötig!
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    MyBase._value = Value
                Else
                    Dim tmpInstance As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If tmpInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpInstanceConcrete As DerivedUnit = DirectCast(tmpInstance, DerivedUnit)
                        MyBase._value = tmpInstanceConcrete.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property
#End Region

#Region "Deep Copy and Deep CopyInPlace"
        ''' <summary>
        '''     Creates a deep copy of this instance.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.DeepCopy
            ' This check passes for this class and every subclass, and the result is always built
            ' by this class's copy constructor. A subclass calling it therefore gets an instance
            ' of this exact type, not of its own type.
            If Not TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter Then _
                                                          Throw New Exception("wrong DeepCopy called")
            Dim ret As New PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter(Me)
            Return ret
        End Function

        ''' <summary>
        '''     Stellt eine vorhandene Zielinstanz <paramref name="target" /> so dar, dass sie den gleichen Wert hat wie diese Instanz.
        '''     Implementiert werden sollten nur die Felder, die DeepCopy() nicht setzt, denn dort wird CopyConstructor aufgerufen.
        '''     Dieser wurde dort bereits implementiert und setzt daher auch die Variablen.
        ''' </summary>
        ''' <param name="target">Ziel, wird hier verändert.</param>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter.DeepCopyInPlace
            ' A Nothing target is ignored without error.
            If target Is Nothing Then Exit Sub
            Call MyBase.DeepCopyInPlace(target)
            ' The settings are copied into the target's existing settings object, so references to
            ' that object held elsewhere see the new values. Min, max and increment of the target
            ' are copied as well.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub
#End Region

#Region "StringConvert"
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only units that are keys of the shared PresentationUnits dictionary are
                ' accepted. On an invalid unit the active unit stays unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' This reads and writes through Value(u) with the active unit, so a write is converted
        ''' back to the base unit before it is stored. With the base unit active, a value of 3 is
        ''' stored as 3.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(Me.PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(Me.PresentationUnit) = value
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationMinValue
            Get
                ' Min, max and increment are stored in the base unit and converted on every read
                ' with the active presentation unit, so changing PresentationUnit changes what
                ' these return without touching the stored fields. The increment goes through the
                ' same conversion as an absolute value.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = DirectCast(tmpPresUnitInstance,  _
                                                                                                DerivedUnit)
                        Return tmpPresUnitInstanceConcrete.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Setting in a non-base unit stores the converted base value. A later unit change
                ' reads it back converted into the new unit, not as the number that was entered.
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = DirectCast(tmpPresUnitInstance, DerivedUnit)
                        _minValueInBaseUnit = tmpPresUnitInstanceConcrete.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationMaxValue
            Get
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = DirectCast(tmpPresUnitInstance,  _
                                                                                                DerivedUnit)
                        Return tmpPresUnitInstanceConcrete.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = DirectCast(tmpPresUnitInstance, DerivedUnit)
                        _maxValueInBaseUnit = tmpPresUnitInstanceConcrete.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationIncrement
            Get
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = DirectCast(tmpPresUnitInstance,  _
                                                                                                DerivedUnit)
                        Return tmpPresUnitInstanceConcrete.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If Me.PresentationUnit = _baseunit.UnitsEnum Or Me.PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim tmpPresUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(Me.PresentationUnit)
                    If tmpPresUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                        Dim tmpPresUnitInstanceConcrete As DerivedUnit = _
                            DirectCast(tmpPresUnitInstance, DerivedUnit)
                        _incrementInBaseUnit = tmpPresUnitInstanceConcrete.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' The dictionary indexer throws KeyNotFoundException if the active unit is not a key of
        ''' PresentationUnits. The PresentationUnit setter checks this, but the constructors set the
        ''' active unit to _baseunit.UnitsEnum directly. For example, base value 12.5 with the
        ''' default format gives "12.5" followed by a space and the unit symbol.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return (PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol)
        End Function

#End Region

#End Region

    End Class


    ''' <summary>
    ''' Represents a SoundPower_Z_Filter quantity as double value.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly

        ''' <summary>
        ''' This runs once per type; all readonly instances share this dictionary of valid
        ''' presentation units.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub


        ''' <summary>
        ''' Erstellt eine Kopie des Quellobjekts.
        ''' </summary>
        ''' <param name="sourceObject">Quellobjekt</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly)
            MyBase.New(sourceObject)
            ' The settings are deep-copied so the copy has its own active unit and format. The
            ' bounds are taken in the base unit without conversion.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        '''   Initializes a new instance of the <see cref="PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly" /> class.
        ''' </summary>
        ''' <param name="name">Kurzbezeichnung der Messgröße, welche u. a. als Name zur Identifizierung anhand von Konfigurationsdateien oder zur Bildunterschriftserstellung dient.</param>
        ''' <param name="valueInBaseUnit">Wert der Größe in SoundPower_Z_Filter, dem internen Standard-SI-Maß der Klasse.</param>
        ''' <param name="incrementInBaseUnit">Größe, um die der Zahlenwert bei Veränderung in der Bedienoberfläche in SoundPower_Z_Filter erhöht werden darf.</param>
        Public Sub New(ByVal name As String, _
                       ByVal valueInBaseUnit As Double, _
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity, _
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, _
                       Optional incrementInBaseUnit As Double = 1)
            ' valueInBaseUnit is stored without conversion, and the settings start with the base
            ' unit active and two-decimal format.
            MyBase.New(valueInBaseUnit)
            _presentationSettings = _
                New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        '''   Initializes a new instance of the <see cref="PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly" /> class.
        ''' </summary>
        ''' <param name="name">Kurzbezeichnung der Messgröße, welche u. a. als Name zur Identifizierung anhand von Konfigurationsdateien oder zur Bildunterschriftserstellung dient.</param>
        ''' <param name="valueInBaseUnit">Wert der Größe in SoundPower_Z_Filter, dem internen Standard-SI-Maß der Klasse.</param>
        ''' <param name="incrementInBaseUnit">Größe, um die der Zahlenwert bei Veränderung in der Bedienoberfläche in SoundPower_Z_Filter erhöht werden darf.</param>
        Public Sub New(ByVal name As String, _
                       ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, _
                       Optional minValueInBaseUnit As Double = Double.NegativeInfinity, _
                       Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, _
                       Optional incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            _presentationSettings = _
                New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub


        ''' <summary>
        ''' Initializes a new instance of the <see cref="PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly" /> class.
        ''' </summary>
        ''' <param name = "valueInPresentationUnit">Wert der Größe in Anzeigeeinheit.</param>
        ''' <param name = "presentationSettings">Einstellung wie Anzeigeeinheit, Formatierung, Kurzbezeichnung.</param>
        ''' <param name="incrementInPresentationUnit">Größe, um die der Zahlenwert bei Veränderung in der Bedienoberfläche in SoundPower_Z_Filter erhöht werden darf.</param>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, _
                       ByVal valueInPresentationUnit As Double, _
                       Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, _
                       Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, _
                       Optional incrementInPresentationUnit As Double = 1)
            ' MyBase.New runs before any field of this instance is set, so the value is converted
            ' through the shared overload using the passed settings' active unit rather than
            ' Me.PresentationUnit.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                ' The settings must be assigned before the three conversions below, because the
                ' one-argument ConvertPresentationValueToBaseValue reads Me.PresentationUnit from
                ' _presentationSettings. If the order were swapped, min, max and increment would
                ' be converted with no settings in place.
                _presentationSettings = presentationSettings.DeepCopy()
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

        ''' <summary>
        '''   Wandelt einen Wert in Anzeigeeinheit in einen Wert in Basiseinheit um.
        ''' </summary>
        ''' <param name = "presentationValue">Wert in Anzeigeeinheit</param>
        ''' <returns>Wert in Basiseinheit</returns>
        ''' <remarks>Ermöglicht sehr effizientes Arbeiten, da bei Verwendung der Basiseinheit nicht nochmals konvertiert wird.</remarks>
        Private Overloads Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
            ' This converts with the currently active unit, so it needs _presentationSettings to
            ' be assigned already.
            Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        '''   Wandelt einen Wert in Anzeigeeinheit in einen Wert in Basiseinheit um.
        ''' </summary>
        ''' <param name="presentationValue">Wert in Anzeigeeinheit</param>
        ''' <returns>Wert in Basiseinheit</returns>
        ''' <remarks>Ermöglicht sehr effizientes Arbeiten, da bei Verwendung der Basiseinheit nicht nochmals konvertiert wird.</remarks>
        Private Overloads Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As UnitsEnum, _
                                                                              ByVal presentationValue As Double) _
                                                                              As Double
            ' Unlike the editable class, there is no base-unit shortcut here, so every unit is
            ' looked up. A unit of another quantity raises InvalidCastException. A unit of this
            ' quantity that is not a DerivedUnit is treated as needing no conversion, and the
            ' value passes through unchanged.
            Dim presentationUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If presentationUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                Dim tmpPresUnitInstanceConcrete As DerivedUnit = _
                    TryCast(presentationUnitInstance, DerivedUnit)
                If Not tmpPresUnitInstanceConcrete Is Nothing Then
                    Return tmpPresUnitInstanceConcrete.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        '''   Wandelt einen Wert in Basiseinheit in einen Wert in Anzeigeeinheit um.
        ''' </summary>
        ''' <param name = "baseValue">Wert in Basiseinheit.</param>
        ''' <returns>Wert in Anzeigeeinheit.</returns>
        ''' <remarks>Ermöglicht sehr effizientes Arbeiten, da bei Verwendung der Basiseinheit nicht nochmals konvertiert wird.</remarks>
        Private Overloads Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        '''   Wandelt einen Wert in Basiseinheit in einen Wert in Anzeigeeinheit um.
        ''' </summary>
        ''' <param name = "baseValue">Wert in Basiseinheit.</param>
        ''' <returns>Wert in Anzeigeeinheit.</returns>
        ''' <remarks>Ermöglicht sehr effizientes Arbeiten, da bei Verwendung der Basiseinheit nicht nochmals konvertiert wird.</remarks>
        Private Overloads Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As UnitsEnum, _
                                                                             ByVal baseValue As Double) _
                                                                             As Double
            ' Same rules as ConvertPresentationValueToBaseValue in the other direction: a
            ' non-DerivedUnit of this quantity returns baseValue as is, and a unit of another
            ' quantity raises InvalidCastException.
            Dim presentationUnitInstance As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If presentationUnitInstance.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                Dim presentationUnitInstanceConcrete As DerivedUnit = _
                    TryCast(presentationUnitInstance, DerivedUnit)
                If Not presentationUnitInstanceConcrete Is Nothing Then
                    Return presentationUnitInstanceConcrete.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        ''' <summary>
        ''' Gets the Name of the value instance.
        ''' </summary>
        Public ReadOnly Property Name() As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Return a string representation of the actual value in the active presentation unit formated with <paramref name="format" />.
        ''' </summary>
        ''' <param name="format">format</param>
        ''' <returns>
        ''' string
        ''' </returns>
        Public Overloads Function ToString(ByVal format As String) As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.ToString
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

        ''' <summary>
        '''     Creates a deep copy of this instance.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.DeepCopy
            ' The copy is of the editable type, not the readonly one. Values copied from a
            ' readonly instance become writable through the result.
            If Not (TypeOf (Me) Is PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly) Then _
                                                Throw New Exception("wrong DeepCopy called")
            ' muss so wie hier erfolgen, wenn zuerst eine Instanz mit New erstellt wird - CopyConstructor wird dort aufgerufen. 
            Dim ret As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter = _
                New PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter(Me)
            Return ret
        End Function

        ''' <summary>
        '''     stellt eine vorhandene Zielinstanz <paramref name="target">target</paramref> so dar,
        '''     dass sie den gleichen Wert hat wie diese Instanz.
        '''     Implementiert werden sollten nur die Felder,
        '''     die DeepCopy() nicht setzt,
        '''     denn dort wird CopyConstructor aufgerufen.
        '''     Dieser wurde dort bereits implementiert und setzt daher auch die Variablen.
        ''' </summary>
        ''' <param name="target">Ziel, wird hier verändert.</param>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.DeepCopyInPlace
            If target Is Nothing Then Exit Sub
            ' The value is written straight into the target's field in the base unit, bypassing
            ' conversion and the min/max bounds. The value, the settings, min, max and increment
            ' are copied.
            target._value = _value
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' DirectCast throws InvalidCastException for a target of any other type. Nothing passes
        ''' through, and DeepCopyInPlace then returns without doing anything.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) _
            Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim ta As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter = _
                DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter)
            Call DeepCopyInPlace(ta)
        End Sub

#Region "StringConvert"
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Same rule as the editable class: only keys of the shared dictionary are
                ' accepted, and otherwise the active unit is kept.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double
            Get
                Return Me.Value(Me.PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' Writing the value is always refused on the readonly class. Format, active unit,
                ' min, max and increment remain settable.
                Throw New MemberAccessException
            End Set
        End Property

        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Every read converts the base value through the active unit, including when the active
        ''' unit is the base unit.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationMinValue
            Get
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Returns Value in BaseUnit, bypasses PresentationValue
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Value in BaseUnit, bypasses PresentationValue
        ''' </summary>
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Value in BaseUnit, bypasses PresentationValue
        ''' </summary>
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return (PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol)
        End Function

#End Region

    End Class
End Namespace
