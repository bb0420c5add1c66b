' Holds an A-filtered sound energy level that can be read and changed, together with presentation
' data. The base class keeps the value in _value in the base unit. A PresentationSettingsOfDouble
' object keeps name, active unit and format, and three fields keep minimum, maximum and increment
' in the base unit. Reads and writes in another unit go through that unit's DerivedUnit, while the
' base unit and UnitsEnum.DefaultAndBase skip conversion. The range and increment are interpreted
' in whichever unit is active at the moment of the call. The + and - operators shift a copy by the
' internal value of a PhysicalQuantityOfDouble_LogLevelbonus_readonly.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter

        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, so a change made through the
                ' reference from PresentationSettings shows up here too.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Units are checked against the type-wide dictionary filled by the shared
                ' constructor. An unknown unit raises ArgumentException and the active unit stays
                ' unchanged.
                If PresentationUnits.ContainsKey(value) = True Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property
        Public Property PresentationValue As Double
            Get
                ' Delegates to the Value indexer declared further down, which converts from the
                ' base unit when the active unit differs.
                Return [Value](PresentationUnit)    'this assumes presentation has same base units 
            End Get
            Set(value As Double)
                ' The number is taken in the active unit, and the indexer's setter stores it in
                ' the base unit.
                Me.Value(PresentationUnit) = value   'this assumes presentation has same base units 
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
                ' The base unit and DefaultAndBase return the stored number unchanged. Any other
                ' unit must belong to this quantity, else InvalidCastException is thrown.
                ' DirectCast also throws InvalidCastException if that unit is not a DerivedUnit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        Return _du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' Writing converts the other way. After PresentationUnit is switched, the number
                ' given is read in the new unit before being stored in base units.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        _minValueInBaseUnit = _du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        Public Property PresentationMaxValue As Double
            Get
                ' Same pattern as PresentationMinValue, for the upper limit; its default of
                ' positive infinity is returned as is while the base unit is active.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        Return _du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        _maxValueInBaseUnit = _du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        Public Property PresentationIncrement As Double
            Get
                ' The increment goes through the same unit check and conversion as the limits. Its
                ' default of 1.0 reads back as 1.0 while the base unit is active.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        Return _du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                ' As with the limits, a value set while a derived unit is active is stored after
                ' conversion into the base unit.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        _incrementInBaseUnit = _du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Direct access to the stored base-unit numbers, bypassing the active unit. Values are
        ''' stored as given, without comparison to each other or to the current value.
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
        Public Overrides Function ToString() As String
            ' With the default format "######0.##", a level of 62.345 in the active unit gives
            ' "62.35", followed by a space and the unit symbol from the dictionary.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        Shared Sub New()
            ' Runs once for the type before the first instance is used, so every instance reads
            ' the same unit dictionary.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
            ' Stores the object returned by DeepCopy of the source's settings, not the source's
            ' settings reference. The base-unit limits and increment are taken from the source as
            ' they are.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub
        ''' <summary>
        ''' Only the name is required. The value defaults to 0.0 in the base unit, the range to
        ''' negative through positive infinity, and the increment to 1.0. The new settings start in
        ''' the base unit with format "######0.##".
        ''' </summary>
        Public Sub New(iname As String,
                       Optional invalue As Double = 0.0,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public Sub New(iname As String,
                       invalue As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1.0)
            ' Takes its value from another quantity of the same kind. The limits and increment
            ' stay plain base-unit numbers.
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ' Kapselung
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(format As String) As String

            ' Formats only the number in the active unit with the caller's format; unlike the
            ' parameterless ToString, it adds no unit symbol.
            Return [Value](_presentationSettings.ActiveUnit).ToString(format)

        End Function

        ' Operatoren
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            Dim _a As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(a)
            ' b's internal value is added to a new object built from a, so a is left as it was.
            ' For example, a at 60 and b at 3 give 63 in the new object, both in internal units.
            _a._value += b._value
            Return _a
        End Operator
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            Dim _a As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(a)
            ' Same as +, but subtracts b's internal value from the new object.
            _a._value -= b._value
            Return _a
        End Operator

        ' Indexer
        Public Overloads Property Value As Double
            Get
                ' Returns the raw stored number in the base unit without any unit lookup.
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                ' For a unit of another quantity this throws NotImplementedException, while the
                ' Presentation range properties throw InvalidCastException in the same situation.
                ' Callers that catch by exception type need to handle both.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        Return _du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(Value As Double)
                ' The setter converts the given number from unit u into the base unit before
                ' storing it; the base unit and DefaultAndBase store it unchanged.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim _u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If _u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        Dim _du As DerivedUnit = DirectCast(_u, DerivedUnit)
                        _value = _du.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ' Methoden
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter Then Throw New Exception("wrong DeepCopy called")
            ' Returns a new changeable instance built from this one through the copy constructor.
            Dim _a As New PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter(Me)
            Return _a
        End Function
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter)
            ' A Nothing target is ignored. The base part is copied first, then the presentation
            ' settings, then min, max and increment.
            If target IsNot Nothing Then
                MyBase.DeepCopyInPlace(target)
                ' The settings are written into the target's existing settings object instead of
                ' handing over this instance's settings reference.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

    End Class

End Namespace
