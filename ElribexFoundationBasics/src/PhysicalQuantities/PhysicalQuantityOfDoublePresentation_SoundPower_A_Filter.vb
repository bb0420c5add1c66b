' Holds a settable sound power quantity (A filter) together with display settings (active unit,
' name and format) and with a lower bound, an upper bound and an increment kept in the base unit.
' The Presentation* accessors and Value(u) all convert in the same way: the base unit and
' DefaultAndBase pass the stored number straight through, while any other unit is looked up, must
' belong to SoundPower_A_Filter, and is converted by a DerivedUnit or passed through unchanged.
' The value can be written in the base unit through Value, or in an accepted unit through Value(u)
' and PresentationValue. Constructors set _presentationSettings before anything reads
' PresentationUnit, because the active unit is kept there.
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities


    ''' <summary>
    ''' Mit dieser Klasse soll für alle benötigten physikalischen Größen eine Möglichkeit zur Darstellung 
    ''' dieser in bestimmte Einheit geschaffen werden.
    ''' Die Klasse stellt weiterhin die Möglichkeit dar, eine Begrenzung anzugeben, die beim Anzeigen nicht 
    ''' unterschritten bzw. überschritten werden darf.
    ''' </summary>
    Public Class PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundPower_A_Filter

#Region "Fields"

        ''' <summary>
        ''' Aktuell eingestellte Einheit der Klasse
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                ' The active unit is read from _presentationSettings on each access, so every
                ' conversion in this class follows whatever that object holds.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                ' Only keys of the shared unit dictionary are accepted; any other unit throws
                ' ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Holds the active unit, the name and the format. Every Presentation* accessor reads the
        ''' active unit from here, so this must be set before any of them is used.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Public ReadOnly Property PresentationSettings() As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Filled once for the class from _unitsystem.GetDictionary; it decides which units
        ''' PresentationUnit accepts and supplies the symbol that ToString appends.
        ''' </summary>
        Private Shared _presentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary

        ''' <summary>
        ''' Shadows the inherited member of the same name and returns the shared dictionary.
        ''' </summary>
        Public Shadows ReadOnly Property PresentationUnits() As ReadOnlyDictionary(Of Units.UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Direkter Zugriff auf den Wert in der aktuell eingestellten Einheit
        ''' </summary>
        Public Property PresentationValue() As Double
            Get
                ' Reading and writing both go through Value(u) with the active unit, so a number
                ' set here is stored after conversion to the base unit.
                Return Me.Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>
        ''' Direkter Zugriff auf das Format des aktuell angezeigten Wertes
        ''' </summary>
        Public Property PresentationFormat() As String
            Get
                ' Passed unchanged to Double.ToString by ToString(); with the default
                ' "######0.##", 120.004 prints as 120.
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        Public Property PresentationMinValue() As Double
            Get
                ' Either match (the quantity's base unit or DefaultAndBase) returns the stored
                ' number with no unit lookup.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    ' Any other unit must belong to SoundPower_A_Filter, or InvalidCastException
                    ' is thrown; a DerivedUnit converts the number, and any other unit returns it
                    ' unchanged.
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _returnValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _returnValue = DirectCast(_pdt, Units.DerivedUnit).ConvertInternalToDisplayed(_minValueInBaseUnit)
                        Else
                            _returnValue = _minValueInBaseUnit
                        End If
                        Return _returnValue
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' Setting runs the conversion the other way, so a number given in the active unit
                ' is stored in the base unit; for the base unit or a non-derived unit, setting 120
                ' stores 120.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _newValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _newValue = DirectCast(_pdt, Units.DerivedUnit).ConvertDisplayedToInternal(value)
                        Else
                            _newValue = value
                        End If
                        _minValueInBaseUnit = _newValue
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Bounds and increment are kept in the base unit. Changing PresentationUnit changes only
        ''' how they are presented, never the stored numbers.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Private _incrementInBaseUnit As Double

        Public Property PresentationMaxValue() As Double
            Get
                ' Uses the same fast path and conversion as PresentationMinValue, applied to the
                ' upper bound.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _returnValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _returnValue = DirectCast(_pdt, Units.DerivedUnit).ConvertInternalToDisplayed(_maxValueInBaseUnit)
                        Else
                            _returnValue = _maxValueInBaseUnit
                        End If
                        Return _returnValue
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                ' A number given in the active unit is stored in the base unit; a unit of another
                ' quantity throws InvalidCastException before anything is written.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _value As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _value = DirectCast(_pdt, Units.DerivedUnit).ConvertDisplayedToInternal(value)
                        Else
                            _value = value
                        End If
                        _maxValueInBaseUnit = _value
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationIncrement() As Double
            Get
                ' The increment goes through the same value conversion as the bounds.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _returnValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _returnValue = DirectCast(_pdt, Units.DerivedUnit).ConvertInternalToDisplayed(_incrementInBaseUnit)
                        Else
                            _returnValue = _incrementInBaseUnit
                        End If
                        Return _returnValue
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(ByVal value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(PresentationUnit)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _newValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _newValue = DirectCast(_pdt, Units.DerivedUnit).ConvertDisplayedToInternal(value)
                        Else
                            _newValue = value
                        End If
                        _incrementInBaseUnit = _newValue
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property


        ''' <summary>
        ''' These three accessors read and write the base-unit fields directly, without looking at
        ''' the active unit; the copy constructor reads a source's numbers through the matching
        ''' members.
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


#End Region 'Fields

#Region "Methods"

        Public Overloads Overrides Function ToString() As String
            ' Joins the value in the active unit, formatted with PresentationFormat, a space and
            ' the unit symbol from the shared dictionary; with the default format, 120.456 gives
            ' "120.46", a space and the symbol.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#Region "Constructors..."


        ''' <summary>
        ''' Kopiert eine 
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly)
            ' The base constructor takes the value from the source. The settings come from the
            ' source's DeepCopy rather than from its own object, so later changes to the unit or
            ' format on either side stay apart.
            MyBase.New(sourceObject)
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub


        ''' <summary>
        ''' invalue is a base-unit number that defaults to 0. The settings start in the base unit
        ''' with the default format "######0.##", and the range stays open unless bounds are given.
        ''' </summary>
        Public Sub New(
            iname As String,
            Optional invalue As Double = 0,
            Optional minValue As Double = Double.NegativeInfinity,
            Optional maxValue As Double = Double.PositiveInfinity,
            Optional increment As Double = 1)

            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity, Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1)

            ' The base part takes its value from an existing readonly sound power quantity;
            ' everything else is set up as in the numeric constructor.
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

#End Region 'Constructors

        ''' <summary>
        ''' Direkter Zugriff auf den Namen des physikalischen Wertes
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formatiert die Ausgabe mit den in der Klassendeklaration enthaltenen Parametern
        ''' </summary>
        Public Overloads Function ToString(ByVal format As String) As String
            ' Formats only the number in the active unit, with the caller's format and without the
            ' unit symbol; format "0.0" on 120.46 gives "120.5".
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function


        ''' <summary>
        ''' Shadows the inherited Value to give direct read and write of the stored base-unit
        ''' number, with no unit lookup.
        ''' </summary>
        Public Shadows Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Benötigt zur Definition des Wertes und der zu verwendenden Einheit. Der Wert wird 
        ''' entsprechend den Vorgaben im Snaptarget umgerechnet.
        ''' </summary>
        ''' <param name="u"></param>
        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                ' The unit is checked on each call; the base unit and DefaultAndBase return _value
                ' unchanged.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _returnValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _returnValue = DirectCast(_pdt, Units.DerivedUnit).ConvertInternalToDisplayed(_value)
                        Else
                            _returnValue = _value
                        End If
                        Return _returnValue
                    Else
                        ' Unlike the bound properties, a unit of another quantity throws
                        ' NotImplementedException here rather than InvalidCastException, so a
                        ' caller that catches one of them will not catch the other.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' For the base unit, DefaultAndBase or a non-derived unit of this quantity,
                ' setting 90 stores 90; for a DerivedUnit, its ConvertDisplayedToInternal decides
                ' the stored number.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim _pdt As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If _pdt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
                        Dim _newValue As Double
                        If TypeOf _pdt Is Units.DerivedUnit Then
                            _newValue = DirectCast(_pdt, Units.DerivedUnit).ConvertDisplayedToInternal(Value)
                        Else
                            _newValue = Value
                        End If
                        _value = _newValue
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#Region "IDeepCloneable"

        Public Overloads Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
            ' The exact-type check makes a subclass that has no DeepCopy of its own throw here
            ' instead of returning an object of this type.
            If Not Me.GetType Is GetType(PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter) Then Throw New Exception("wrong DeepCopy called")
            ' The copy is built by the copy constructor, which takes the settings from DeepCopy
            ' and copies the three base-unit numbers.
            Dim _returnvalue As New PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter(Me)
            Return _returnvalue
        End Function

        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter)
            ' A Nothing target is ignored and nothing is written.
            If Not target Is Nothing Then
                ' The base part is copied first, then the settings. The min, max and increment
                ' fields belong to this class and are copied to the target in the base unit.
                MyBase.DeepCopyInPlace(target)
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                ' Copied as raw base-unit numbers, so the target's bounds mean the same whatever
                ' active unit its settings hold.
                target._maxValueInBaseUnit = _maxValueInBaseUnit
                target._minValueInBaseUnit = _minValueInBaseUnit
                target._incrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#End Region


#End Region 'Methods

    End Class

End Namespace
