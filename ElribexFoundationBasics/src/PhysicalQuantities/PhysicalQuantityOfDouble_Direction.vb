' Mutable direction quantity extending the read-only direction class with setters, with the number
' stored in the inherited base-unit field _value. Constructors hand sources and raw numbers to the
' read-only base, and SetAs takes a base-unit number from any direction quantity. Value(u) reads
' and writes through the given unit's DerivedUnit and accepts only units whose quantity is
' Direction. Radiant gives unconverted access to _value. The angle-or-direction clone interface is
' served by the inherited DeepCopy, which returns a new mutable direction.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

#End Region 'Usings

Namespace PhysicalQuantities


    Public Class PhysicalQuantityOfDouble_Direction
        Inherits PhysicalQuantityOfDouble_Direction_readonly
        Implements IPhysicalQuantityOfDouble_Direction

#Region "Construction and Initialization"

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Direction)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Direction_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Direction_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The read-only base stores invalue unchanged, so it must already be in the base unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Uses b's default indexed property with DefaultAndBase, so the value arrives in the base
        ''' unit and needs no conversion here. A Nothing b raises NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Direction))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#Region "Converter"

        ''' <summary>
        ''' The getter mirrors the read-only base, and the setter reverses it with
        ''' ConvertDisplayedToInternal. Units belonging to another quantity raise
        ''' NotImplementedException, and a Direction unit that is not a DerivedUnit causes an
        ''' InvalidCastException at the cast.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Example: assigning 0.75 with UnitsEnum.DefaultAndBase stores 0.75 directly. Any
                ' other Direction unit is first converted to the internal base-unit number.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        dev = CType(p, DerivedUnit)
                        _value = dev.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works on _value itself, so a value set here equals what Value(UnitsEnum.DefaultAndBase)
        ''' returns, and vice versa.
        ''' </summary>
        Public Property Radiant() As Double Implements IPhysicalQuantityOfDouble_Direction.Radiant
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

#End Region 'Converter

#End Region 'Properties

#Region "Methods"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#Region "IDeepCloneable<IPhysicalQuantityOfDouble_Direction> (readonly)"

        ''' <summary>
        ''' Sends the angle-or-direction clone interface to the inherited DeepCopy, which produces a
        ''' new mutable direction from this instance.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection).DeepCopy
            Return Deepcopy()
        End Function

#End Region 'IDeepCloneable<IPhysicalQuantityOfDouble_Direction> (readonly)

#End Region 'Methods

    End Class

End Namespace
