' Holds a C-filtered sound power level for display: the value, minimum, maximum and increment are
' always stored in the base unit and converted on demand to the presentation unit kept in the
' settings object. Every unit-dependent member uses the same dispatch: the base unit or
' DefaultAndBase returns the raw number; any other unit is looked up with
' PhysicalUnit.GetInstance, checked to belong to this quantity, cast to DerivedUnit and converted.
' The set of allowed presentation units is a shared dictionary built once by the shared
' constructor. Copies are made through the copy constructor or DeepCopyInPlace, and both copy the
' settings deeply.
Imports Elribex.Foundation.Basics.PropertiesAndDescriptions
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
    Public Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter

#Region "Einheit"

        ''' <summary>
        ''' Einheit für Darstellung.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' Reads the unit straight from the settings object, so whatever unit the settings
                ' hold is used by every presentation getter, even one that never passed the
                ' dictionary check below.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only keys of the shared unit dictionary are accepted; storing the unit in the
                ' settings object makes all presentation values, limits and ToString switch to it
                ' at once.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    ' On rejection the settings keep their previous unit.
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Darstellungsparameter (Einheit, Name, ...).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                ' Returns the settings object held by this instance; the copy constructor and
                ' DeepCopyInPlace copy it deeply rather than sharing it between quantities.
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Dictionary mit allen zulässigen Einheiten.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            Get
                ' The dictionary is shared by all instances and filled once in the shared
                ' constructor, so it is the same for every object of this class.
                Return _presentationUnits
            End Get
        End Property

#End Region

#Region "Wert für die Präsentation"

        ''' <summary>
        ''' Wert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationValue As Double
            Get
                ' Delegates to the Value(u) overload, which returns the raw base value for the
                ' base unit or DefaultAndBase and converts for any other unit.
                Return [Value](PresentationUnit)
            End Get
            Set(value As Double)
                ' Converts the number from the presentation unit back to the base unit before
                ' storing it; with the base unit active, setting 85 stores 85 unchanged.
                Me.Value(PresentationUnit) = value
            End Set
        End Property

#End Region

#Region "Format für die Präsentation"

        ''' <summary>
        ''' Format für numerisches Format im ToString.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationFormat As String
            Get
                ' The format string is passed to Double.ToString in ToString(); the constructors
                ' start it as "######0.##", so 85.456 renders as "85.46".
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#Region "Minimalwert, Maximalwert, Schrittweite"

#Region "Minimalwert für Präsentationseinheit"

        ''' <summary>
        ''' Minimalwert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationMinValue As Double
            Get

                ' Or evaluates both comparisons; a match on either the base unit or DefaultAndBase
                ' means no conversion takes place.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    Return _minValueInBaseUnit

                Else

                    ' The quantity check rejects units of other physical quantities before any
                    ' conversion is attempted.
                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        ' CType throws InvalidCastException if the unit is not a DerivedUnit, so
                        ' every non-base unit of this quantity must be a derived unit.
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Converts the stored base-unit minimum into the active presentation unit
                        ' on every read; nothing is cached.
                        Return destinationAsDerivedUnit.ConvertInternalToDisplayed(_minValueInBaseUnit)

                    Else

                        ' A unit belonging to another quantity ends up here.
                        Throw New InvalidCastException

                    End If
                End If
            End Get
            Set(value As Double)

                ' The setter mirrors the getter: a value in the presentation unit is converted to
                ' the base unit before storing.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    _minValueInBaseUnit = value

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Applies the inverse conversion to the one used by the getter, so a round
                        ' trip through the same unit yields the stored minimum.
                        _minValueInBaseUnit = destinationAsDerivedUnit.ConvertDisplayedToInternal(value)
                    Else

                        Throw New InvalidCastException

                    End If
                End If
            End Set
        End Property

#End Region

#Region "Maximalwert für Präsentationseinheit"

        ''' <summary>
        ''' Maximalwert in der entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationMaxValue As Double
            Get
                ' Same dispatch as the minimum: the raw value for the base unit or DefaultAndBase,
                ' otherwise a conversion via the derived unit.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    Return _maxValueInBaseUnit
                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Converts the stored base-unit maximum on each read, so changing
                        ' PresentationUnit changes this result without touching the field.
                        Return destinationAsDerivedUnit.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else

                        Throw New InvalidCastException

                    End If
                End If
            End Get
            Set(value As Double)
                ' With the base unit active the value is stored as given; otherwise it is
                ' converted into the base unit first.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    _maxValueInBaseUnit = value

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Stores the converted maximum; no check against the minimum is made here.
                        _maxValueInBaseUnit = destinationAsDerivedUnit.ConvertDisplayedToInternal(value)
                    Else

                        Throw New InvalidCastException

                    End If
                End If
            End Set
        End Property

#End Region

#Region "Schrittweite für Präsentationseinheit"

        ''' <summary>
        ''' Schrittweite in dem entsprechenden Darstellungseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PresentationIncrement As Double
            Get
                ' The increment goes through the same conversion as an absolute value, with no
                ' separate handling for a difference between two values.
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    Return _incrementInBaseUnit

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Converts the stored base-unit increment into the active presentation
                        ' unit.
                        Return destinationAsDerivedUnit.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else

                        Throw New InvalidCastException

                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum _
                    Or PresentationUnit = UnitsEnum.DefaultAndBase _
                Then

                    _incrementInBaseUnit = value

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)
                        ' Stores the increment converted into the base unit.
                        _incrementInBaseUnit = destinationAsDerivedUnit.ConvertDisplayedToInternal(value)
                    Else

                        Throw New InvalidCastException

                    End If
                End If
            End Set
        End Property

#End Region

#Region "Minimalwert in Basiseinheit"

        ''' <summary>
        ''' Minimalwert in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double
            Get
                ' Raw base-unit value, independent of the active presentation unit.
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Maximalwert in Basiseinheit"

        ''' <summary>
        ''' Maximalwert in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxValueInBaseUnit As Double
            Get
                ' Raw base-unit maximum; the constructors default it to positive infinity.
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Schrittweite in Basiseinheit"

        ''' <summary>
        ''' Schrittweite in Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IncrementInBaseUnit As Double
            Get
                ' Raw base-unit increment; the constructors default it to 1.
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#End Region

#Region "ToString"

        ''' <summary>
        ''' gibt den Messwert-Inhalt als String zurück (in Displayed-Units + Displayed-Format)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String

            ' Formats the value in the presentation unit with the presentation format, then
            ' appends the unit symbol; the dictionary lookup throws KeyNotFoundException if the
            ' settings hold a unit that is not a key.
            Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits(PresentationUnit).UnitSymbol}"

        End Function

#End Region

#Region "Ctor"

        ''' <summary>
        ''' The shared constructor runs once before the type is first used, so PresentationUnits is
        ''' filled before any instance is created.
        ''' </summary>
        Shared Sub New()
            _presentationUnits = _unitsystem.GetDictionary
        End Sub

        ''' <summary>
        ''' ParameterOfDouble als Kopie des Quell-Objekts.
        ''' </summary>
        ''' <param name="sourceObject">Quell-Objekt, dessen Inhalt übernommen werden soll.</param>
        ''' <remarks></remarks>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly)
            ' The base part comes from the source first; the settings are then deep copied, so
            ' later changes to the source's unit, format or name do not reach this copy.
            MyBase.New(sourceObject)
            '-- Presentation
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            '-- Limits
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            ' Limits are copied as raw base-unit numbers, so the source's presentation unit has no
            ' effect on them.
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' ParameterOfDouble mit  Namen.
        ''' </summary>
        ''' <param name="iname">Anzeigename des Parameters.</param>
        ''' <param name="invalue"></param>
        ''' <param name="minValue">Untergrenze des Wertes ( Defalt:= -Infinity ).</param>
        ''' <param name="maxValue">Obergrenze des Wertes ( Defalt:= +Infinity ).</param>
        ''' <param name="increment">Schrittweite des Wertes ( Defalt:= 1 ).</param>
        Public Sub New(ByVal iname As String,
                       Optional ByVal invalue As Double = 0,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)

            ' invalue is taken as a base-unit value (default 0); the settings start in the base
            ' unit with the format "######0.##".
            MyBase.New(invalue)

            '-- Presentation
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            '-- Limits
            Me._maxValueInBaseUnit = maxValue
            ' The limits are stored as given, with no check against invalue or against each other,
            ' so min greater than max is accepted.
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' ParameterOfDouble mit  Namen.
        ''' </summary>
        ''' <param name="iname">Anzeigename des Parameters.</param>
        ''' <param name="invalue"></param>
        ''' <param name="minValue">Untergrenze des Wertes ( Defalt:= -Infinity ).</param>
        ''' <param name="maxValue">Obergrenze des Wertes ( Defalt:= +Infinity ).</param>
        ''' <param name="increment">Schrittweite des Wertes ( Defalt:= 1 ).</param>
        Public Sub New(ByVal iname As String,
                       invalue As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly,
                       Optional ByVal minValue As Double = Double.NegativeInfinity,
                       Optional ByVal maxValue As Double = Double.PositiveInfinity,
                       Optional ByVal increment As Double = 1)

            ' Only the value comes from invalue; the name and the limits come from the other
            ' parameters, not from the source quantity.
            MyBase.New(invalue)

            '-- Presentation
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            '-- Limits
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Name As String
            Get
                ' The name comes from the settings object, so it changes when the settings are
                ' replaced or copied into.
                Return _presentationSettings.Name
            End Get
        End Property

#End Region

#Region "ToString"

        ''' <summary>
        ''' gibt den Messwert-Inhalt als String zurück (in Displayed-Units + uebergebenes Format)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function ToString(ByVal format As String) As String

            ' Unlike ToString(), this returns only the number in the active unit, formatted with
            ' the given format, without a unit symbol.
            Return ([Value](_presentationSettings.ActiveUnit)).ToString(format)

        End Function

#End Region

#Region "Addition, Subtraktion"

        ''' <summary>
        ''' Addition von 2 Parametern (mit Einheiten).
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b">Wert, der auf den ersten Wert addiert werden soll.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter,
                                 b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
            ' The result is a copy of a, so it keeps a's name, settings and limits; only the
            ' base-unit value changes.
            Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(a)
            ' The raw values are added in base units, for example a at 80 plus b at 3 gives 83;
            ' the limits are not applied.
            result._value += b._value
            Return result
        End Operator

        ''' <summary>
        ''' Subtraktion von 2 Parametern (mit Einheiten).
        ''' </summary>
        ''' <param name="a">Wert, von dem 2. Wert subtrahiert werden soll.</param>
        ''' <param name="b">Wert, der von 1. Wert abgezogen werden soll.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter,
                                 b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
            Dim result = New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(a)
            ' For example, a at 80 minus b at 3 gives 77 in base units; the result is not checked
            ' against the minimum.
            result._value -= b._value
            Return result
        End Operator

#End Region

#Region "Wert in der Basiseinheit"

        ''' <summary>
        ''' Wert in der Basiseinheit.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Property [Value] As Double
            Get
                ' Plain base-unit value with no conversion; Overloads places it beside the
                ' unit-taking overload below.
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

#End Region

#Region "Non-Linear-Unit Value in SelectedFormat"

        ''' <summary>
        ''' Wert in der angegebenen Einheit.
        ''' </summary>
        ''' <param name="u">Einheit des Wertes.</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Property [Value](u As UnitsEnum) As Double
            Get
                ' Same dispatch as the presentation limits: the base unit or DefaultAndBase reads
                ' the field directly.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase _
                Then

                    Return _value

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Converts the stored base value into the requested unit on each read.
                        Return destinationAsDerivedUnit.ConvertInternalToDisplayed(_value)
                    Else

                        ' Here a unit of another quantity raises NotImplementedException, unlike
                        ' the InvalidCastException thrown by the limit properties.
                        Throw New NotImplementedException

                    End If
                End If
            End Get
            Set(value As Double)
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase _
                Then

                    ' Base-unit writes store the number unchanged.
                    _value = value

                Else

                    Dim DestinationUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If DestinationUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim destinationAsDerivedUnit As DerivedUnit = CType(DestinationUnit, DerivedUnit)

                        ' Stores the value converted from the given unit into the base unit.
                        _value = destinationAsDerivedUnit.ConvertDisplayedToInternal(value)
                    Else

                        Throw New NotImplementedException

                    End If
                End If
            End Set
        End Property

#End Region

#Region "DeepCopy"

        ''' <summary>
        ''' Shadows hides the base DeepCopy, so a call through a base-typed reference runs the base
        ''' version instead of this one.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter Then Throw New Exception("wrong DeepCopy called")
            ' The copy constructor deep copies the settings and copies the limits as base-unit
            ' numbers.
            Return New PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter(Me)
        End Function

        ''' <summary>
        ''' The base part is copied first, then the settings, then the minimum, maximum and
        ''' increment. A null target is ignored.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter)
            ' Returning early leaves nothing changed.
            If target Is Nothing Then
                Return
            End If
            '-- Internal Ops
            MyBase.DeepCopyInPlace(target)
            '-- Presentation
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            '-- Limits
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            ' Limits are copied as raw base-unit numbers, so the target's presentation unit has no
            ' effect on the stored values.
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

#End Region

    End Class
End Namespace
