' Holds a mutable log-level value in the base unit together with a name, an active display unit, a
' number format and base-unit minimum, maximum and increment. Each Presentation* read or write
' converts inline between the base unit and the active unit: the base unit and
' UnitsEnum.DefaultAndBase pass the number through, a LogLevel DerivedUnit converts it, and other
' quantities throw. PresentationValue can be set here, and goes through the Value overloads
' declared in this class, which hide the inherited ones with the same signatures. The + and -
' operators and DeepCopy work on new instances made by the copy constructor, leaving the operands
' unchanged.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    Partial Public Class PhysicalQuantityOfDoublePresentation_LogLevel
        Inherits PhysicalQuantityOfDouble_LogLevel
        Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly
#Region "Eigenschaften"
        ''' <summary>
        ''' Only keys of the shared PresentationUnits dictionary are accepted; any other unit throws
        ''' ArgumentException and the active unit stays unchanged.
        ''' </summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                If PresentationUnits.ContainsKey(value) = True Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns the instance's own settings object; setting ActiveUnit on it skips the
        ''' dictionary check above.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property
        ''' <summary>
        ''' Both directions go through Value(unit) with the active unit, so writing 3 while a
        ''' derived unit is active stores the converted base number, not 3.
        ''' </summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationValue
            Get
                Return Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property
        ''' <summary>
        ''' For the base unit or DefaultAndBase the stored number is returned as is. Otherwise the
        ''' unit must belong to LogLevel; CType throws InvalidCastException if that unit is not a
        ''' DerivedUnit, and a unit of another quantity throws InvalidCastException explicitly.
        ''' </summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationMinValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Same three cases as the getter, in the opposite direction; setting a bound
                ' neither moves nor checks the current value.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion pattern as PresentationMinValue, applied to the stored maximum.
        ''' </summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationMaxValue
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Converts the displayed maximum back to the base unit with the unit active at
                ' this moment.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same pattern again; the increment goes through the same point conversion as the bounds,
        ''' not a separate difference conversion.
        ''' </summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.PresentationIncrement
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Get
            Set(value As Double)
                ' Stores the step in the base unit, so switching units later shows it converted
                ' rather than as the number that was written.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Raw base-unit access with no conversion; the copy constructor and DeepCopyInPlace use
        ''' these numbers directly.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Number in the active unit formatted with the active format, then a space and the unit's
        ''' symbol. Example: 3.14159 with ######0.## and a unit whose symbol is x gives "3.14 x".
        ''' </summary>
        Public Overrides Function ToString() As String Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.ToString
            Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits(PresentationUnit).UnitSymbol}"
        End Function
        ''' <summary>
        ''' Runs once for the type, so every instance shares one unit dictionary.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub
        ''' <summary>
        ''' Deep-copies the source's settings so later unit or format changes stay on one object;
        ''' the bounds are doubles and are carried over as numbers.
        ''' </summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_LogLevel_readonly)
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' invalue and the bounds are in the base unit, which also becomes the active unit; invalue
        ''' defaults to 0, the range to unbounded and the step to 1.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        ''' <summary>
        ''' Same as above, with the value taken from another log-level quantity through the base
        ''' constructor.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_LogLevel_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property
        ''' <summary>
        ''' Only the number in the active unit with the caller's format; no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.ToString
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
        ''' <summary>
        ''' c is made by the copy constructor, so it carries a's settings and bounds; b's base value
        ''' is then added to c's base value and a is left unchanged.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_LogLevel, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevel
            Dim c As New PhysicalQuantityOfDoublePresentation_LogLevel(a)
            c._value += b._value
            Return c
        End Operator
        ''' <summary>
        ''' Same as +, but subtracts b's base value from the copy.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_LogLevel, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_LogLevel
            Dim c As New PhysicalQuantityOfDoublePresentation_LogLevel(a)
            c._value -= b._value
            Return c
        End Operator
        ''' <summary>
        ''' Plain base-unit access: no conversion and no check against the bounds.
        ''' </summary>
        Public Overloads Property Value As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.Value
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property
        ''' <summary>
        ''' Base unit or DefaultAndBase returns _value directly. Another LogLevel unit must be a
        ''' DerivedUnit, or CType throws InvalidCastException; a unit of another quantity throws
        ''' NotImplementedException here, whereas the Presentation bound properties throw
        ''' InvalidCastException in that case.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.Value
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Stores the number converted to the base unit; the bounds and increment are not
                ' applied.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim vu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If vu.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        Dim du As DerivedUnit = CType(vu, DerivedUnit)
                        _value = du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns a new instance from the copy constructor, so the settings are deep-copied and
        ''' the bounds carried over.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevel
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_LogLevel Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDoublePresentation_LogLevel(Me)
            Return result
        End Function
        ''' <summary>
        ''' A null target is ignored. The base part is copied first, then the presentation settings.
        ''' The minimum, maximum and increment are copied as well.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_LogLevel)
            ' The base part and the three bounds are assigned into the target, and
            ' target._presentationSettings is passed in rather than reassigned, so the target
            ' keeps its own settings object.
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub
    End Class
End Namespace
