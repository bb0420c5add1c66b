Imports Elribex.Foundation.Basics.Acoustics

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' immutable physical quantity representing Sound exposure Level
    ''' and Timefilter by type LEQ (Event level)
    ''' 
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundExposureLevel_C_Filter)
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly,
                IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter),
                IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter)),
                ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel),
                IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of C_Filter, EventLevel)),
                IDeepCloneAndDeepCopy

        ''' <summary>
        ''' These are Shared. Every C filter level therefore reports the same frequency filter, time
        ''' filter, base unit and unit system, and none of them belong in the copy logic.
        ''' </summary>
        Protected Shared _freqfilter As New C_Filter()
        Protected Shared _timefilter As New EventLevel()
        ''' <summary>
        ''' Shared field initializers run once, in textual order, when the class type is
        ''' initialized. These two read _physicalquantity at that moment and keep what they read
        ''' from then on.
        ''' </summary>
        Protected Shared _baseunit As BaseUnit = _physicalquantity.BaseUnit
        Protected Shared _unitsystem As UnitSystem = _physicalquantity.UnitSystem

        Sub New()
        End Sub

        Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(sourceobject As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_C_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The number is stored as given and taken to be in the base unit. No conversion or range
        ''' check is made.
        ''' </summary>
        Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        ''------------------------------------------------------------
        ''
        ''                 Property Value
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the actual default unit (which is not accessible
        ''' as a class property as default and units can be changed within the same system
        ''' to reflect user defined default units)
        ''' </summary>
        Public Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''------------------------------------------------------------
        ''
        ''                 Function Value(u as UnitEnum)
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the given unit.  
        ''' </summary>
        ''' <param name="u"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double
            Get
                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' Both the base unit and DefaultAndBase return the stored number unchanged, so
                    ' _value is always held in the base unit. Or evaluates both comparisons, which
                    ' only read values.
                    Return _value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
                        ' CType on a unit reference throws InvalidCastException if a unit of this
                        ' quantity is not a DerivedUnit.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        Return derivedunit.ConvertInternalToDisplayed(_value)
                    Else
                        ' Units of any other quantity are rejected here rather than converted.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As BaseUnit
            Get
                ' Class-wide value captured at type initialization, not a per-instance setting.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' Delegates to the quantity description, so the answer is the same for every
                ' instance.
                Return _physicalquantity.IsLevel
            End Get
        End Property
        ''' <summary>
        ''' operator to add a Logarithmic Level bonus and yielding a Logarithmic Level of the same dimension
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b"></param>
        ''' <returns></returns>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly,
                                 ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
            As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
            ' A level and a bonus are added as plain numbers on the same scale, for example 85 + 3
            ' gives 88. Neither operand changes, and the result is a new mutable object. A Nothing
            ' operand throws NullReferenceException when its _value is read.
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' operator to subtract a Logarithmic Level bonus and yielding a Logarithmic Level of the same dimension
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b"></param>
        ''' <returns></returns>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly,
                                 ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
            As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
            ' A bonus is subtracted as a plain number, for example 85 - 3 gives 82. The same rules
            ' as for addition apply.
            result._value = a._value - b._value
            Return result
        End Operator

        ''______________________________________________________
        ''
        '' FREQUENCY Filter
        ''______________________________________________________

        Public ReadOnly Property FrequencyFilterEnum() As FrequencyFilter.FrequencyWeighting _
        Implements ISoundLevelOfDouble_readonly(Of _
                        C_Filter, _
                        EventLevel).FrequencyFilterEnum
            Get
                ' Read from the class-wide shared C filter, so this is the same for every
                ' instance.
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType() As Type _
        Implements ISoundLevelOfDouble_readonly(Of _
                        C_Filter, _
                        EventLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol() As String _
                Implements ISoundLevelOfDouble_readonly(Of _
                        C_Filter, _
                        EventLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName() As String _
            Implements ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''______________________________________________________
        ''
        '' TIME Filter
        ''______________________________________________________
        Public ReadOnly Property TimeFilterEnum() _
            As TimeseriesToSingleValueOperator.Leveltype _
            Implements ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel).TimeFilterEnum
            Get
                ' Read from the class-wide shared EventLevel time filter, so this is the same for
                ' every instance.
                Return _timefilter.TimeFilterEnum
            End Get
        End Property
        Public ReadOnly Property TimeFilterType() As Type _
                Implements ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property
        Public ReadOnly Property TimeFilterSymbol() As String _
                Implements ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property
        Public ReadOnly Property TimeFilterName() As String _
                Implements ISoundLevelOfDouble_readonly(Of C_Filter, EventLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance including setting default units referred to in this object
        ''' (opposed to that of the object that is being copied if it was copied from another object)
        ''' </summary>
        ''' <returns>
        ''' a deep copy of this object KEEPING the current default unit (and the number representing the Physical Quantity).
        ''' </returns>
        ''' <remarks>In object oriented programming this is called a deep copy</remarks>
        ''' 
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")

            ' The copy is always the mutable class, even when this object is the readonly class.
            ' It is built through the constructor that takes a readonly source, so the copy can be
            ' edited without touching this object.
            Dim this As New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter(Me)
            Return this
        End Function

        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            ' Each interface form of DeepCopy routes to the public DeepCopy, so every caller gets
            ' the same mutable copy whatever interface type it asked through.
            Return Me.DeepCopy
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As _
                  IPhysicalQuantityOfDouble(Of SoundExposureLevel_C_Filter)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As  _
                IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter) _
                            Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter)).DeepCopy

            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance.
        ''' There is no copy process at all for the referred SoundPressureDimension, only castconversion
        ''' Any default for any unit can be set after the copy was created, changing
        ''' This current instance's behavior anc be any default units at any time, not influencing
        ''' in any way copies created with @Clone
        ''' (many copies can be created and defaults for each can me a different unit etc...
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>In object oriented programming this is called a deep copy
        ''' </remarks>
        ''' 
        Private Overloads Function IDeepCloneable2_DeepCopy() _
            As IPhysicalQuantityOfDouble_SoundLevel

            Return Me.DeepCopy
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly_DeepCopy() _
                As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter _
                Implements IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly.DeepCopy

            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance.
        ''' There is no copy process at all for the referred SoundPressureDimension, only castconversion
        ''' Any default for any unit can be set after the copy was created, changing
        ''' This current instance's behavior anc be any default units at any time, not influencing
        ''' in any way copies created with @Clone
        ''' (many copies can be created and defaults for each can me a different unit etc...
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>In object oriented programming this is called a deep copy
        ''' </remarks>
        ''' 
        Private Function IDeepCloneable_DeepCopy() _
                As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter _
                Implements _
                    IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter).DeepCopy

            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' creates a new object that is a copy of this
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overloads Function IDeepCloneable3_DeepCopy() As _
            Acoustics.ISoundLevelOfDouble(Of C_Filter, EventLevel) _
        Implements IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of C_Filter, EventLevel)).DeepCopy

            Return Me.DeepCopy
        End Function

        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter)
            ' A Nothing target is ignored without error. Only the number is copied, because the
            ' frequency filter, time filter, base unit and unit system are shared by the whole
            ' class and the target already has them.
            If target IsNot Nothing Then
                ' Assigning the private field directly works because the target derives from this
                ' class.
                target._value = Me._value
            End If
        End Sub

        Private Overloads Sub _
            IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' The untyped entry point casts with CType, so a target of any other class throws
            ' InvalidCastException. A Nothing target passes the cast and reaches the throw below,
            ' so unlike the typed overload this path never ignores Nothing.
            Dim othertyped As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter =
                    CType(target, PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter)
            If othertyped IsNot Nothing Then
                othertyped._value = Me._value
            Else
                Throw New Exception
            End If

        End Sub

    End Class

    ''' <summary>
    ''' Physical quantity representing Sound Exposure Level (Z filtered)
    ''' .
    ''' Mutable alternative to readonly physical quantity PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
    ''' which stores a physical quantity value of sound Exposure Level and allows for operations like addition, subtraction etc.
    ''' For these operations, please see the @PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly (readonly as it is immutable)
    ''' which has all operators except the assignment operators.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter

        #Region "Constructors"
        ''' <summary>
        ''' Creates a new physical quantity with its unit set to the default unit that is 
        ''' set for the physical quantity's unit system. Default default is SI
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        Sub New(sourceobject As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceobject As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        #End Region

        '''-------------------------------------------------------------
        '''
        ''' Overload SetAs (see IPhysicalQuantityOfDouble_readonly _
        ''' @SetAs inplementation for details why this cannot be done by an overload in the interface. 
        '''
        Public Overloads Sub SetAs(
                                ByVal b As IPhysicalQuantityOfDouble_readonly(Of  _
                                                                                   SoundExposureLevel_Z_Filter))
            ' b is read in DefaultAndBase, so the raw stored number is copied with no unit
            ' conversion. A Nothing b throws NullReferenceException.
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' Gets the physical quantity as a number of the actual default unit 
        ''' or sets the physical quantity as a number of the actual default unit 
        ''' </summary>
        Public Shadows Property Value() As Double
            Get
                ' Shadows, not Overrides. A reference typed as the readonly class sees only the
                ' read-only getter, and only references of this type can set the value.
                Return _value
            End Get
            Set(ByVal value As Double)
                ' Any Double is accepted, including NaN and infinities, and is taken to be in the
                ' base unit.
                _value = value
            End Set
        End Property

        ''------------------------------------------------------------
        ''
        ''                 Function Value(u as UnitEnum)
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the given unit. 
        ''' or sets the mutable physical quantity as a number of the given unit. 
        ''' </summary>
        ''' <param name="u">The unit displayed as</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property Value _
                    (ByVal u As UnitsEnum) _
                    As Double

            Get
                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' Shadows the readonly indexed getter. Through a reference of the readonly
                    ' type, only reading is possible.
                    Return _value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        ' A unit of this quantity that is not a DerivedUnit makes the CType throw
                        ' InvalidCastException.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        Return derivedunit.ConvertInternalToDisplayed(_value)
                    Else
                        ' Units of other quantities are rejected rather than converted.
                        Throw New NotImplementedException
                    End If
                End If
            End Get

            Set(ByVal Value As Double)

                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' The setter follows the getter. The base unit or DefaultAndBase stores the
                    ' number as given, and other units of this quantity are converted into the
                    ' base unit before storing.
                    _value = Value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        ' A unit of this quantity that is not a DerivedUnit makes the CType throw
                        ' InvalidCastException before _value is touched.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        _value = derivedunit.ConvertDisplayedToInternal(Value)
                    Else
                        ' Units of other quantities are rejected, and _value is left unchanged.
                        Throw New NotImplementedException
                    End If
                End If

            End Set

        End Property

        Private Overloads Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel

            ' Uses the inherited DeepCopy, which returns a new mutable Z filter object.
            Return Me.DeepCopy()
        End Function


    End Class

    ''' <summary>
    ''' immutable physical quantity representing Sound exposure Level (Z filtered)
    ''' and Timefilter by type LEQ (Event level)
    ''' 
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundExposureLevel_Z_Filter)
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly,
                IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter),
                IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter)),
                ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel),
                IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of Z_Filter, EventLevel)),
                IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Shared across all instances. Every Z filter level reports the same filters, base unit
        ''' and unit system.
        ''' </summary>
        Protected Shared _freqfilter As New Z_Filter()
        Protected Shared _timefilter As New EventLevel()
        ''' <summary>
        ''' Read once from _physicalquantity at type initialization and kept from then on.
        ''' </summary>
        Protected Shared _baseunit As BaseUnit = _physicalquantity.BaseUnit
        Protected Shared _unitsystem As UnitSystem = _physicalquantity.UnitSystem

        Sub New()
        End Sub

        Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(sourceobject As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_Z_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stored as given, in the base unit, with no conversion or range check.
        ''' </summary>
        Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        ''------------------------------------------------------------
        ''
        ''                 Property Value
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the actual default unit (which is not accessible
        ''' as a class property as default and units can be changed within the same system
        ''' to reflect user defined default units)
        ''' </summary>
        Public Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''------------------------------------------------------------
        ''
        ''                 Function Value(u as UnitEnum)
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the given unit.  
        ''' </summary>
        ''' <param name="u"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double
            Get
                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' The base unit and DefaultAndBase return the stored base-unit number
                    ' unchanged.
                    Return _value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_Z_Filter Then
                        ' A unit of this quantity that is not a DerivedUnit makes the CType throw
                        ' InvalidCastException.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        Return derivedunit.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property
        ''' <summary>
        ''' operator to add a Logarithmic Level bonus and yielding a Logarithmic Level of the same dimension
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b"></param>
        ''' <returns></returns>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly,
                                 ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
            As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
            ' Plain numeric addition on the level scale, for example 70 + 5 gives 75. The result
            ' is a new mutable object, and a Nothing operand throws NullReferenceException.
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' operator to subtract a Logarithmic Level bonus and yielding a Logarithmic Level of the same dimension
        ''' </summary>
        ''' <param name="a"></param>
        ''' <param name="b"></param>
        ''' <returns></returns>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly,
                                 ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) _
            As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
            ' Plain numeric subtraction, for example 70 - 5 gives 65. The same rules as for
            ' addition apply.
            result._value = a._value - b._value
            Return result
        End Operator

        ''______________________________________________________
        ''
        '' FREQUENCY Filter
        ''______________________________________________________

        Public ReadOnly Property FrequencyFilterEnum() As FrequencyFilter.FrequencyWeighting _
        Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).FrequencyFilterEnum
            Get
                ' Read from the shared Z filter, so this is identical for every instance.
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType() As Type _
        Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol() As String _
                Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName() As String _
            Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''______________________________________________________
        ''
        '' TIME Filter
        ''______________________________________________________
        Public ReadOnly Property TimeFilterEnum() _
            As TimeseriesToSingleValueOperator.Leveltype _
            Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).TimeFilterEnum
            Get
                ' Read from the shared EventLevel time filter, so this is identical for every
                ' instance.
                Return _timefilter.TimeFilterEnum
            End Get
        End Property
        Public ReadOnly Property TimeFilterType() As Type _
                Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property
        Public ReadOnly Property TimeFilterSymbol() As String _
                Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property
        Public ReadOnly Property TimeFilterName() As String _
                Implements ISoundLevelOfDouble_readonly(Of Z_Filter, EventLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance including setting default units referred to in this object
        ''' (opposed to that of the object that is being copied if it was copied from another object)
        ''' </summary>
        ''' <returns>
        ''' a deep copy of this object KEEPING the current default unit (and the number representing the Physical Quantity).
        ''' </returns>
        ''' <remarks>In object oriented programming this is called a deep copy</remarks>
        ''' 
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly Then Throw New Exception("wrong DeepCopy called")

            ' The copy is always the mutable Z filter class, built from this instance, so it can
            ' be edited without changing the source.
            Dim this As New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter(Me)
            Return this
        End Function

        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            ' All interface forms route to the public DeepCopy and return the same mutable copy.
            Return Me.DeepCopy
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As _
                  IPhysicalQuantityOfDouble(Of SoundExposureLevel_Z_Filter)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As  _
                IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter) _
                            Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter)).DeepCopy

            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>In object oriented programming this is called a deep copy
        ''' </remarks>
        ''' 
        Private Overloads Function IDeepCloneable2_DeepCopy() _
            As IPhysicalQuantityOfDouble_SoundLevel

            Return Me.DeepCopy
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly_DeepCopy() _
                As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter _
                Implements IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly.DeepCopy

            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' Creates a new object that is a copy of the current instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>In object oriented programming this is called a deep copy
        ''' </remarks>
        ''' 
        Private Function IDeepCloneable_DeepCopy() _
                As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter _
                Implements _
                    IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter).DeepCopy

            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' creates a new object that is a copy of this
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overloads Function IDeepCloneable3_DeepCopy() As _
            Acoustics.ISoundLevelOfDouble(Of Z_Filter, EventLevel) _
        Implements IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of Z_Filter, EventLevel)).DeepCopy

            Return Me.DeepCopy
        End Function

        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter)
            ' A Nothing target is ignored without error. Only the number is copied, since the
            ' filters, base unit and unit system are class-wide shared values.
            If target IsNot Nothing Then
                target._value = Me._value
            End If
        End Sub

        Private Overloads Sub _
            IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' The untyped entry point casts with CType, so a target of another class throws
            ' InvalidCastException. A Nothing target passes the cast and ends at the throw below,
            ' while the typed overload ignores Nothing.
            Dim othertyped As PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter =
                    CType(target, PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter)
            If othertyped IsNot Nothing Then
                othertyped._value = Me._value
            Else
                Throw New Exception
            End If

        End Sub

    End Class

    ''' <summary>
    ''' Physical quantity representing Sound Exposure (A filtered)
    ''' .
    ''' Mutable alternative to readonly physical quantity PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PhysicalQuantityOfDouble_SoundExposure_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly

        #Region "Constructors"
        ''' <summary>
        ''' Creates a new physical quantity with its unit set to the default unit that is 
        ''' set for the physical quantity's unit system. Default default is SI
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        Sub New(sourceobject As PhysicalQuantityOfDouble_SoundExposure_A_Filter)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceobject As PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly)
            MyBase.New(sourceobject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        #End Region

        '''-------------------------------------------------------------
        '''
        ''' Overload SetAs (see IPhysicalQuantityOfDouble_readonly _
        ''' @SetAs inplementation for details why this cannot be done by an overload in the interface. 
        '''
        Public Overloads Sub SetAs(
                                ByVal b As IPhysicalQuantityOfDouble_readonly(Of  _
                                                                                   SoundExposure_A_Filter))
            ' b is read in DefaultAndBase, so the raw number is copied without conversion. A
            ' Nothing b throws NullReferenceException.
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' Gets the physical quantity as a number of the actual default unit 
        ''' or sets the physical quantity as a number of the actual default unit 
        ''' </summary>
        Public Shadows Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                ' Any Double is accepted without a range check, in the base unit.
                _value = value
            End Set
        End Property

        ''------------------------------------------------------------
        ''
        ''                 Function Value(u as UnitEnum)
        ''
        ''------------------------------------------------------------

        ''' <summary>
        ''' Gets the physical quantity as a number of the given unit. 
        ''' or sets the mutable physical quantity as a number of the given unit. 
        ''' </summary>
        ''' <param name="u">The unit displayed as</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property Value _
                    (ByVal u As UnitsEnum) _
                    As Double

            Get
                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                        ' A unit of this quantity that is not a DerivedUnit makes the CType throw
                        ' InvalidCastException.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        Return derivedunit.ConvertInternalToDisplayed(_value)
                    Else
                        ' Units of any other quantity are rejected rather than converted.
                        Throw New NotImplementedException
                    End If
                End If
            End Get

            Set(ByVal Value As Double)

                'If value is in system unit (which is not a number nor a unit instance of any kind, so it 
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    ' The base unit or DefaultAndBase stores the number as given. Other units of
                    ' this quantity are converted into the base unit first.
                    _value = Value
                Else
                    ' if you give a different unit for this unitsystem, 
                    ' in this case k
                    Dim unit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    '
                    ' and that unit is again a derived unit
                    '
                    If unit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposure_A_Filter Then
                        ' A unit of this quantity that is not a DerivedUnit makes the CType throw
                        ' InvalidCastException, and _value stays unchanged.
                        Dim derivedunit As DerivedUnit = CType(unit, DerivedUnit)
                        '
                        ' get the Value as a number by relating the requested unit 
                        ' to the value in base + k/b via the derived unit.
                        '
                        _value = derivedunit.ConvertDisplayedToInternal(Value)
                    Else
                        ' Units of other quantities are rejected, and _value keeps its old number.
                        Throw New NotImplementedException
                    End If
                End If

            End Set

        End Property

        Private Overloads Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue

            Return Me.DeepCopy()
        End Function


    End Class
End Namespace
