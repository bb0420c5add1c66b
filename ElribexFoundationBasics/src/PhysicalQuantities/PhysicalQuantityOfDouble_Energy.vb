' Mutable energy quantity that adds setters over the read-only energy class and stores its number
' in the inherited base-unit field _value. Constructors forward sources and raw numbers to that
' base, and SetAs copies a base-unit number from any energy quantity. Value() gives raw access to
' _value, while Value(u) converts through a DerivedUnit whose quantity must be Energy. Cloning
' through the power-or-energy interface reuses the inherited DeepCopy.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

#End Region 'Usings

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_Energy
        Inherits PhysicalQuantityOfDouble_Energy_readonly
        Implements IPhysicalQuantityOfDouble_Energy

#Region "Construction and Initialization"

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Energy)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Energy_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Energy_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The read-only base keeps invalue unchanged, so it has to be in the base unit already.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Reads b with DefaultAndBase through its default indexed property, so the number is in
        ''' the base unit and is stored without conversion. A Nothing b raises
        ''' NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Energy))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' Unit-free view of _value; writing 500.0 here makes Value(UnitsEnum.DefaultAndBase)
        ''' return 500.0.
        ''' </summary>
        Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDouble_Energy.Value
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter mirrors the read-only base's conversion, and the setter runs
        ''' ConvertDisplayedToInternal before storing. The base unit's enum and DefaultAndBase
        ''' bypass both conversions. A unit of another quantity raises NotImplementedException, and
        ''' an Energy unit that is not a DerivedUnit fails the cast.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Example: Value(UnitsEnum.DefaultAndBase) = 42.0 leaves _value at exactly 42.0,
                ' whereas a derived Energy unit stores the result of converting 42.0 to the
                ' internal unit.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Energy Then
                        dev = CType(p, DerivedUnit)
                        _value = dev.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#End Region 'Properties

#Region "Methods"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#Region "IDeepCloneable<IPhysicalQuantityOfDouble_Energy> (readonly)"

        ''' <summary>
        ''' Routes the power-or-energy clone interface to the DeepCopy inherited from the read-only
        ''' energy class.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy).DeepCopy
            Return Deepcopy()
        End Function

#End Region 'IDeepCloneable<IPhysicalQuantityOfDouble_Energy> (readonly)

#End Region 'Methods

    End Class

End Namespace
