' Presentation wrapper for a frequency quantity whose value and min, max and increment limits are
' stored in the base unit. A deep-copied settings object names the quantity and selects the active
' display unit and format. Each presentation accessor first tests the active unit against the base
' unit or DefaultAndBase and passes values through unchanged in that case; any other frequency
' unit is cast to DerivedUnit and converted. Unlike the energy type, PresentationValue can be
' written, through the unit-aware Value property. The selectable units come from one dictionary
' shared by all instances and filled once in the static constructor.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_Frequency
        Inherits PhysicalQuantityOfDouble_Frequency
        Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly


#Region "Presentation"
        ''' <summary>
        ''' Only units in the shared dictionary can become active; any other unit raises
        ''' ArgumentException. The choice is stored in the settings object, so every conversion
        ''' below follows it.
        ''' </summary>
        Public Property PresentationUnit() As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New System.ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns the live settings object, so changes made through it affect this quantity
        ''' directly.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property
        ''' <summary>
        ''' Fills the dictionary once for the type. The PresentationUnit setter and the unit symbol
        ''' in ToString both read from it.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub
        Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes through Value(PresentationUnit), so a value entered in the active unit
        ''' is stored converted to the base unit.
        ''' </summary>
        Public Property PresentationValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationValue
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property
        ''' <summary>
        ''' The parameterless ToString uses this as the numeric format; nothing is checked on
        ''' assignment.
        ''' </summary>
        Public Property PresentationFormat() As String Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the stored minimum unchanged for the base unit or DefaultAndBase, and converts
        ''' base to displayed for other frequency units. The DirectCast requires any other frequency
        ''' unit to be a DerivedUnit; otherwise it raises InvalidCastException, the same exception
        ''' thrown for a unit of another quantity.
        ''' </summary>
        Public Property PresentationMinValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationMinValue

            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Converts in the other direction: a minimum entered in the active unit is stored
                ' as its base-unit equivalent, so a later unit change shows the same limit in the
                ' new unit.
                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Follows the same three cases as PresentationMinValue, applied to the maximum.
        ''' </summary>
        Public Property PresentationMaxValue() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationMaxValue

            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)

                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' The step is converted with the same displayed/internal functions as the limits, and the
        ''' stored step always stays in the base unit.
        ''' </summary>
        Public Property PresentationIncrement() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.PresentationIncrement

            Get
                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If PresentationUnit = PhysicalQuantityOfDouble_Frequency_readonly._baseunit.UnitsEnum _
                  Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New System.InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>Der minimale Eingabe-Wert in der Basis-Einheit
        '''  </summary>
        Public Overloads Property MinValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property
        ''' <summary>Der maximale Eingabe-Wert in der Basis-Einheit
        '''  </summary>
        Public Overloads Property MaxValueInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        ''' <summary>Der größte Eingabe-Schritt in der Basis-Einheit
        '''  </summary>
        Public Overloads Property IncrementInBaseUnit() As Double Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property


#Region "definitions for validation"
        ''' <summary>
        ''' Formats PresentationValue with PresentationFormat, then appends a space and the active
        ''' unit's symbol from the shared dictionary. With the default format "######0.##", 50 shows
        ''' as 50 and 12.346 as 12.35, each followed by the symbol.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.ToString
            Return Me.PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region 'validation

#End Region 'Presentation

        ''' <summary>
        ''' Copy constructor: the base class takes the value, and the settings are deep-copied so
        ''' later unit or format changes on the copy do not reach the source. The limits are copied
        ''' as numbers.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Frequency_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Every number here is in the base unit. The active unit starts as the base unit with the
        ''' default format, and unless given, the value is 0, the range is unbounded and the
        ''' increment is 1.
        ''' </summary>
        Public Sub New(ByVal iname As String, _
                          Optional ByVal invalue As Double = 0, _
                          Optional ByVal minValue As Double = Double.NegativeInfinity, _
                          Optional ByVal maxValue As Double = Double.PositiveInfinity, _
                          Optional ByVal increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Works like the previous constructor, but the value comes from another frequency quantity
        ''' through the base constructor.
        ''' </summary>
        Public Sub New(ByVal iname As String, _
                    ByVal invalue As PhysicalQuantityOfDouble_Frequency_readonly, _
                    Optional ByVal minValue As Double = Double.NegativeInfinity, _
                    Optional ByVal maxValue As Double = Double.PositiveInfinity, _
                    Optional ByVal increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub


#Region "definitions for validation"
        Public ReadOnly Property Name() As String Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property
        ''' <summary>
        ''' Formats the value in the active unit with the caller's format and adds no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(ByVal format As String) As String _
                 Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.ToString
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region 'validation

        ''' <summary>
        ''' The result copies a, keeping a's settings and limits, and adds b's raw base value. With
        ''' a at 10 and b at 5 in the base unit, the result holds 15 in the base unit and shows it
        ''' in a's unit.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDoublePresentation_Frequency, ByVal b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDoublePresentation_Frequency
            Dim res As New PhysicalQuantityOfDoublePresentation_Frequency(a)
            res._value += b._value
            Return res
        End Operator
        ''' <summary>
        ''' Subtracts b's base value from a copy of a: 10 minus 5 gives 5 in the base unit.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDoublePresentation_Frequency, ByVal b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDoublePresentation_Frequency
            Dim res As New PhysicalQuantityOfDoublePresentation_Frequency(a)
            res._value -= b._value
            Return res
        End Operator

        ''' <summary>
        ''' Raw access to the base-unit value, with no unit conversion and no limit check.
        ''' </summary>
        Public Overloads Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal Value As Double)
                _value = Value
            End Set
        End Property

        ''' <summary>
        ''' The base unit and DefaultAndBase return the stored value, and any other frequency unit
        ''' must be a DerivedUnit and is converted from internal to displayed. A unit of another
        ''' quantity raises NotImplementedException here, not the InvalidCastException used by the
        ''' presentation properties.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum _
                   Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                End If
                Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                    Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New System.NotImplementedException
                End If
            End Get
            Set(ByVal Value As Double)
                ' The setter mirrors the getter and converts the entered value from the given unit
                ' to the base unit before storing it.
                If u = _baseunit.UnitsEnum _
                  Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency Then
                        Dim du As DerivedUnit = DirectCast(pu, DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns a new instance through the copy constructor, so the settings are deep-copied as
        ''' well.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Frequency
            If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_Frequency) Then Throw New System.Exception("wrong DeepCopy called")
            Dim res As New PhysicalQuantityOfDoublePresentation_Frequency(Me)
            Return res
        End Function
        ''' <summary>
        ''' The base class copies its own state first, then the settings are deep-copied. The limit
        ''' fields are copied as well. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Frequency)
            If target Is Nothing Then Return
            MyBase.DeepCopyInPlace(target)
            ' The target's existing settings object is filled in place, not replaced by a new one.
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit
        End Sub

    End Class

End Namespace 'PhysicalQuantities
