' Mutable energy-density quantity layered on the read-only energy-density class, with its number
' kept in the inherited base-unit field _value. Constructors hand sources and raw numbers to that
' base, and SetAs copies a base-unit number from any energy-density quantity. Value() reads and
' writes _value directly. Value(u) converts in both directions through a DerivedUnit and rejects
' units whose quantity is not EnergyDensity.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
#End Region 'Usings

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_EnergyDensity
        Inherits PhysicalQuantityOfDouble_EnergyDensity_readonly
        Implements IPhysicalQuantityOfDouble_EnergyDensity

#Region "Construction and Initialization"

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_EnergyDensity)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_EnergyDensity_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_EnergyDensity_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Passed to the read-only base, which stores it unconverted, so it must be in the base
        ''' unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Asks b for its DefaultAndBase value, so the number is already in the base unit and goes
        ''' into _value unchanged. A Nothing b raises NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of EnergyDensity))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' Raw access to the same _value used by the base-unit branch of Value(u); assigning 7.0
        ''' here makes Value(UnitsEnum.DefaultAndBase) return 7.0.
        ''' </summary>
        Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDouble_EnergyDensity.Value
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter follows the read-only base, converting internal to displayed, and the setter
        ''' converts displayed to internal before storing. The base unit's own enum and
        ''' DefaultAndBase skip conversion. A unit from another quantity raises
        ''' NotImplementedException, and an EnergyDensity unit that is not a DerivedUnit fails the
        ''' cast with InvalidCastException.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Example: setting 7.0 with DefaultAndBase stores 7.0; with a derived
                ' EnergyDensity unit the stored number is what ConvertDisplayedToInternal returns
                ' for 7.0.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity Then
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

#Region "IDeepCloneable<IPhysicalQuantityOfDouble_EnergyDensity> (readonly)"

#End Region 'IDeepCloneable<IPhysicalQuantityOfDouble_EnergyDensity> (readonly)

#End Region 'Methods

    End Class

End Namespace
