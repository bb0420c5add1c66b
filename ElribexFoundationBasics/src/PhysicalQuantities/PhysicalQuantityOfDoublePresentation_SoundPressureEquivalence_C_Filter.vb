' Wraps a C-filtered sound pressure equivalence value with presentation settings (name, active
' unit, format) and with a min, a max and a step, so that views can read and write all of them in
' a chosen display unit. The inherited class holds the value in its base unit. Each presentation
' accessor first checks whether the active unit is the base unit or DefaultAndBase, and in that
' case uses the stored base-unit field directly. Otherwise it looks up the unit instance, requires
' it to belong to this same quantity and converts through DerivedUnit. The limits and the step are
' stored only in base units, so changing PresentationUnit changes the numbers read back without
' touching the stored fields.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' Represents a physical quantity with a single double value, a single String format, a set of available units and additional limits, increments and init values.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
        Implements INamed

#Region "Eigenschaften (nur Lesezugriff)"

#End Region

#Region "Nur Lesezugriff"

#Region "LayerModel, LayerModelForPresentationUnit, LayerModelForPresentationFormat"
        ''' <summary>
        ''' Holds the name, active unit and format. Every presentation property goes through it, so
        ''' each constructor assigns it before anything else reads it.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' The setter accepts only keys of the shared PresentationUnits dictionary and throws
        ''' ArgumentException for any other unit. Changing the unit leaves the stored value and
        ''' limits untouched; only how they are read back changes.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the settings object this instance holds, so a caller that changes it changes
        ''' this quantity's unit, format and name.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Built from the unit system once, when the type is initialized, and shared by every
        ''' instance of the class.
        ''' </summary>
        Protected Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary()
        ''' <summary>
        ''' Gibt einen Dictionary mit allen verfügbaren Einheiten für dieses Datenobjekt aus.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>
        ''' Goes through Value(unit) with the active unit, so a value set here is converted to the
        ''' base unit before it reaches _value.
        ''' </summary>
        Public Property PresentationValue As Double
            Get
                Return Me.Value(PresentationUnit)
            End Get
            Set(value As Double)
                Me.Value(PresentationUnit) = value
            End Set
        End Property

        ''' <summary>Format für ToString-Aufruf der Formatierung und Auswertung durch Ansichtsobjekte.</summary>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#End Region

#Region "Nur Lesezugriff aber MyBase.ReadOnly = False"
        Public Property PresentationMinValue As Double
            Get
                ' If the active unit is the base unit or DefaultAndBase, the stored number is
                ' returned as is. Otherwise the unit must belong to
                ' SoundPressureEquivalence_C_Filter or InvalidCastException is thrown. The
                ' assignment to DerivedUnit converts implicitly, so a unit of this quantity that
                ' is not a DerivedUnit also ends in InvalidCastException.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        Return du.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Get
            Set(value As Double)
                ' This is the inverse path: a number given in the active unit is converted to the
                ' base unit before it is stored, so reading it back in another unit yields the
                ' converted figure.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = value
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        _minValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same unit check and conversion as PresentationMinValue, applied to the upper
        ''' limit.
        ''' </summary>
        Public Property PresentationMaxValue As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        Return du.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = value
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        _maxValueInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' The step passes through the same conversion as an absolute value:
        ''' ConvertInternalToDisplayed on read and ConvertDisplayedToInternal on write.
        ''' </summary>
        Public Property PresentationIncrement As Double
            Get
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        Return du.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set(value As Double)
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = Units.UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = value
                Else
                    Dim u As Units.PhysicalUnit = PhysicalUnit.GetInstance(PresentationUnit)

                    If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = u
                        _incrementInBaseUnit = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' With the default format "######0.##", a value of 3 gives "3" and 0.5 gives "0.5",
            ' because # drops trailing zeros. Each result is followed by a space and the active
            ' unit's symbol from the dictionary.
            Return Me.PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Lesezuriff "
        ''' <summary>
        ''' Eigenschaft MinValue des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double
            Get
                ' Reads the raw base-unit field with no unit conversion. It is not checked against
                ' the maximum or the value.
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Eigenschaft MaxValue des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Eigenschaft Increment des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Konstruktor"
        ''' <summary>
        ''' Copy constructor. The base part is built from the source cast to the non-presentation
        ''' interface. The settings come from the source's DeepCopy, and the limits and step are
        ''' read in base units, so no conversion takes place.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly))
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy

            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' The value and the limits are taken as base-unit numbers. The settings start with the
        ''' base unit active and the format "######0.##". Called with only a name, this gives a
        ''' value of 0, an unbounded range and a step of 1.
        ''' </summary>
        Public Sub New(iname As String, Optional invalue As Double = 0.0, Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Same as the name-only constructor, except that the initial value comes from an existing
        ''' read-only quantity passed to the base constructor.
        ''' </summary>
        Public Sub New(iname As String, invalue As PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly, Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity, Optional increment As Double = 1.0)
            MyBase.New(invalue)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")

            _maxValueInBaseUnit = maxValue
            _minValueInBaseUnit = minValue
            _incrementInBaseUnit = increment
        End Sub
#End Region

#Region "INamed"
        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                ' The name lives in the settings, so renaming through PresentationSettings changes
                ' what is returned here.
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Formats the value in the active unit with the caller's format. Unlike ToString(), it
        ''' appends no unit symbol.
        ''' </summary>
        Public Overloads Function ToString(format As String) As String Implements INamed.ToString
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function
#End Region

#Region "Value"
        ''' <summary>
        ''' Reads and writes the base-unit field directly, with no conversion.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Overloads Property Value(u As Units.UnitsEnum) As Double
            Get
                ' For the base unit or DefaultAndBase, _value is used directly. Any other unit
                ' must belong to this quantity and is converted by DerivedUnit. A unit of another
                ' quantity throws NotImplementedException here, whereas the limit properties throw
                ' InvalidCastException for it.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu As Units.PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = pu
                        Return du.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(value As Double)
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    _value = value
                Else
                    Dim pu As Units.PhysicalUnit = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                        Dim du As DerivedUnit = pu
                        _value = du.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property
#End Region

#Region "Interfaceimplementierung"
        'Interfaceimplementierungen gibt es in .Presentation nicht
#End Region

#Region "IDeepCloneAndDeepCopy"
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
            ' This check only passes for this type or a type derived from it.
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter Then Throw New Exception("wrong DeepCopy called")
            ' Builds the copy with the copy constructor, so the settings, the limits and the step
            ' are carried over.
            Return New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter(Me)
        End Function

        ''' <summary>
        ''' Copies the base value part, then the presentation settings into the target's existing
        ''' settings object, so the target keeps that instance. Limits and step are copied in the
        ''' base unit. A target of Nothing is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter)

            If target Is Nothing Then Exit Sub

            ' The base class copies its value part first; the presentation fields are written
            ' after it.
            MyBase.DeepCopyInPlace(target)
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit

        End Sub
#End Region

    End Class

End Namespace
