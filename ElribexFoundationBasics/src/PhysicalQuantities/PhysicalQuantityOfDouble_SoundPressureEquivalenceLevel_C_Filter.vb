' Provides the mutable form of a double-valued C-weighted equivalent sound pressure level by
' extending its readonly class with setters. Storage in _value and the unit data come from that
' base. Writes in the base unit or DefaultAndBase store the number as given. Writes in another
' unit of the same quantity are converted to the base unit through a DerivedUnit, and other units
' throw. Cloning through the sound-level interface returns the inherited DeepCopy result.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


    ''' <summary>
    ''' Represents a  sound pressure physical quantity type with default unit.
    ''' </summary>
    <Serializable>
    Public Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel)


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter)
            ' The cast routes the call to the readonly-class constructor overload.
            MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly))
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly)
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly)
            ' Accepts any implementation of the level interface, so a readonly level can be made
            ' editable.
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Overloaded Constructor.
        ''' </summary>
        ''' <param name="invalue"></param>
        Public Sub New(ByVal invalue As Double)
            ' invalue is treated as already in the base unit. For example, New(88.0) holds 88.0.
            MyBase.new(invalue)
        End Sub

        ''' <summary>
        ''' Copies b's stored number unconverted, because DefaultAndBase skips conversion in the
        ''' shown getters. A Nothing b throws NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_C_Filter))
            Value = b.Value(Units.UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Shadows the readonly Value to add a setter. Listing the interface again remaps its Value
        ''' to this property.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly.Value
            Get
                Return _value
            End Get
            Set(newvalue As Double)
                _value = newvalue
            End Set
        End Property

        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly.Value
            Get
                ' Or evaluates both comparisons. Either match returns _value unconverted.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only units of SoundPressureEquivalenceLevel_C_Filter are converted. A
                ' non-DerivedUnit makes DirectCast throw InvalidCastException.
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
            Set(ByVal Value As Double)
                ' Base-unit and DefaultAndBase writes store the number as given and skip the
                ' lookup.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                    Exit Property
                End If
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    ' Stores the number converted into the base unit, so _value keeps a single
                    ' unit.
                    _value = du.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Required because this class declares IDeepCloneable(Of
        ''' IPhysicalQuantityOfDouble_SoundLevel) itself. It forwards to the inherited DeepCopy.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return DeepCopy()
        End Function
    End Class


End Namespace
