' Holds one C-filtered sound exposure value together with the settings used to show it. The value,
' minimum, maximum and increment are all stored in the base unit. Presentation properties convert
' them on each access through the active unit held in the settings object. For the base unit or
' DefaultAndBase the stored number is used unchanged; any other unit is looked up with
' PhysicalUnit.GetInstance, checked against the quantity, and converted as a DerivedUnit.
' Switching the active unit therefore changes what the presentation getters return but never the
' stored numbers. The shared constructor fills the unit dictionary that the PresentationUnit
' setter validates against.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' Represents a sound exposure that,
    ''' in its presentation, can be rescaled to different units.
    ''' </summary>

    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposure_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter

        ''' <summary>
        ''' Indicates the presentation unit of the value, which can be between the realms unit and the base unit.
        ''' This is ment as value that represents the last uses unit the user set it with, to be stored in eg. the UserConfig.
        ''' </summary>

        Public Property PresentationUnit As UnitsEnum _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationUnit
            Get
                ' The active unit lives in the settings object, so copying or replacing settings
                ' also changes the unit in which every presentation property is read.
                Return _presentationSettings.ActiveUnit
            End Get
            Set
                ' Only keys of the shared dictionary filled by the shared constructor are
                ' accepted; any other unit throws and leaves the active unit as it was.
                If PresentationUnits.ContainsKey(Value) Then
                    _presentationSettings.ActiveUnit = Value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the field itself, not a DeepCopy of it, so whatever a caller does to the
        ''' returned settings acts on this instance's active unit, format and name.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' The dictionary is shared by all instances and is set once in the shared constructor.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationValue
            Get
                ' Conversion happens inside the indexed Value property, using the current active
                ' unit.
                Return Value(PresentationUnit)
            End Get
            Set
                ' Inside this setter a bare Value would mean the incoming number, so
                ' Me.Value(PresentationUnit) is written to reach the indexed property that
                ' converts and stores it.
                Me.Value(PresentationUnit) = Value
            End Set
        End Property

        Public Property PresentationFormat As String _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set
                _presentationSettings.ActiveFormat = Value
            End Set
        End Property

        Public Property PresentationMinValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationMinValue
            Get
                ' Both comparisons are checked, and either one skips conversion, so with the base
                ' unit active the stored minimum is returned as is.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _minValueInBaseUnit
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    ' A unit belonging to another quantity throws InvalidCastException, and so
                    ' does CType if a unit of this quantity is not a DerivedUnit.
                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_minValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _minValueInBaseUnit = Value
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        ' The number given in the active unit is turned back into the base unit
                        ' before it is stored, so a later change of the active unit still reports
                        ' the same limit.
                        _minValueInBaseUnit = derived.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationMaxValue As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationMaxValue
            Get
                ' Same scheme as the minimum: no conversion in the base unit, DerivedUnit
                ' conversion otherwise.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _maxValueInBaseUnit
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_maxValueInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _maxValueInBaseUnit = Value
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        _maxValueInBaseUnit = derived.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        Public Property PresentationIncrement As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.PresentationIncrement
            Get
                ' The increment passes through the same ConvertInternalToDisplayed and
                ' ConvertDisplayedToInternal calls as the value and the limits.
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    Return _incrementInBaseUnit
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_incrementInBaseUnit)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Get
            Set
                If PresentationUnit = _baseunit.UnitsEnum Or PresentationUnit = UnitsEnum.DefaultAndBase Then
                    _incrementInBaseUnit = Value
                Else
                    Dim pu = PhysicalUnit.GetInstance(PresentationUnit)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        _incrementInBaseUnit = derived.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New InvalidCastException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw access without any conversion; the copy constructor reads the limits and the
        ''' increment through these base-unit properties.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.MinValueInBaseUnit
            Get
                Return _minValueInBaseUnit
            End Get
            Set
                _minValueInBaseUnit = Value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set
                _maxValueInBaseUnit = Value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set
                _incrementInBaseUnit = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Joins the value in the active unit, formatted with PresentationFormat, and the unit
            ' symbol from the shared dictionary. With the default format "######0.##", 7.5 gives
            ' "7.5" and 0.004 gives "0", because the 0 placeholder keeps a leading digit and at
            ' most two decimals are kept.
            Return PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

        Shared Sub New()
            ' Runs once, before the type is first used, so the dictionary is ready before any
            ' PresentationUnit assignment checks against it.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>
        ''' Constructor of the object in case by copying from another instance of the same class.
        ''' </summary>
        ''' <param name="sourceObject">The object to copy from.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly)
            ' The base part copies the value; the settings are then deep-copied, so later changes
            ' to this instance's unit or format do not reach the source.
            MyBase.New(sourceObject)

            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Constructor of the object in case of a value given in the base unit.
        ''' </summary>
        ''' <param name="iname">Name.</param>
        ''' <param name="invalue">Value in base unit.</param>
        ''' <param name="minValue">MinValue in base unit.</param>
        ''' <param name="maxValue">MaxValue in base unit.</param>
        ''' <param name="increment">Increment in base unit.</param>
        Public Sub New(iname As String,
                       Optional invalue As Double = 0,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1.0)
            ' The active unit starts as the base unit with format "######0.##". The default limits
            ' of negative and positive infinity leave the value unbounded, and the increment
            ' defaults to 1.
            MyBase.New(invalue)

            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        ''' <summary>
        ''' Constructor of the object in case of a value being an instance of another sound exposure, given in the base unit. So the base unit is copied.
        ''' </summary>
        ''' <param name="iname">Name.</param>
        ''' <param name="invalue">Value in base unit.</param>
        ''' <param name="minValue">MinValue in base unit.</param>
        ''' <param name="maxValue">MaxValue in base unit.</param>
        ''' <param name="increment">Increment in base unit.</param>
        Public Sub New(iname As String,
                       invalue As PhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly,
                       Optional minValue As Double = Double.NegativeInfinity,
                       Optional maxValue As Double = Double.PositiveInfinity,
                       Optional increment As Double = 1.0)
            ' Only the value comes from the given quantity; the presentation settings are built
            ' fresh from iname, and the limits come from the parameters.
            MyBase.New(invalue)

            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, iname, "######0.##")
            Me._maxValueInBaseUnit = maxValue
            Me._minValueInBaseUnit = minValue
            Me._incrementInBaseUnit = increment
        End Sub

        Public ReadOnly Property Name As String _
            Implements ISettingBasics.Name
            Get
                ' Name is read from the settings, so it follows whatever name those settings carry
                ' after a copy or a DeepCopyInPlace.
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>
        ''' Gives the string representation of the sound exposure according to the given format.
        ''' </summary>
        ''' <param name="format">The format.</param>
        ''' <returns></returns>
        Public Overloads Function ToString(format As String) As String _
            Implements IPhysicalQuantityBasics.ToString

            ' Uses the active unit but the given format instead of PresentationFormat, and appends
            ' no unit symbol.
            Return Me.Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#Region "IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter Members"

        ''' <summary>
        ''' Gives or sets the value of the sound exposure in its base unit.
        ''' </summary>
        Public Shadows Property Value As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.Value
            Get
                ' Returns the stored base-unit number with no conversion. Because it shadows
                ' rather than overrides, calls made through a base-class reference reach the base
                ' member instead.
                Return Me._value
            End Get
            Set(value As Double)
                Me._value = value
            End Set
        End Property

        ''' <summary>
        ''' Gives or sets the value of the sound exposure in a specific unit.
        ''' </summary>
        ''' <param name="u">The unit.</param>
        ''' <returns>The value of the sound exposure in the given unit.</returns>
        Public Shadows Property Value(u As UnitsEnum) As Double _
            Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter.Value
            Get
                ' The base unit or DefaultAndBase returns _value unchanged; for example, with
                ' _value 3 and u set to DefaultAndBase the result is 3.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim pu = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        Return derived.ConvertInternalToDisplayed(_value)
                    Else
                        ' Here a unit of another quantity throws NotImplementedException, whereas
                        ' the presentation limit properties throw InvalidCastException.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' The setter declares no parameter name, so Value here is the implicit
                    ' incoming number, not the property.
                    _value = Value
                Else
                    Dim pu = PhysicalUnit.GetInstance(u)

                    If pu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_C_Filter Then
                        Dim derived = CType(pu, DerivedUnit)
                        _value = derived.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

#End Region

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
            If TypeOf Me IsNot PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter Then Throw New Exception("wrong DeepCopy called")
            ' The copy goes through the copy constructor, so the new instance gets its own
            ' deep-copied settings.
            Dim dst As New PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter(Me)
            Return dst
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter)
            ' A null target is ignored without an exception.
            If target Is Nothing Then Exit Sub
            ' The base part is copied first, then the settings. The limits and increment are
            ' copied as well.
            MyBase.DeepCopyInPlace(target)
            ' The target keeps its own settings object, since the field is not reassigned; that
            ' object is filled from this instance's settings.
            Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
            ' The limits and the increment are plain doubles in the base unit, so they are
            ' assigned directly with no conversion.
            target._maxValueInBaseUnit = Me._maxValueInBaseUnit
            target._minValueInBaseUnit = Me._minValueInBaseUnit
            target._incrementInBaseUnit = Me._incrementInBaseUnit
        End Sub

    End Class

End Namespace
