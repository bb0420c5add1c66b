' Mutable density quantity that adds setters to the read-only density class while keeping the
' number in the inherited base-unit field _value. Constructors forward sources and raw numbers to
' the read-only base, and SetAs copies a base-unit number from any density quantity. Value() reads
' and writes _value directly. Value(u) converts through the given unit's DerivedUnit and accepts
' only units whose quantity is Density.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

#End Region 'Usings

Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_Density
        Inherits PhysicalQuantityOfDouble_Density_readonly
        Implements IPhysicalQuantityOfDouble_Density

#Region "Construction and Initialization"

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Density)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Density_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Density_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' invalue goes straight into _value, so it must already be expressed in the base unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Requests b's value with DefaultAndBase, so the number is already in the base unit and is
        ''' stored here without conversion. A Nothing b raises NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Density))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' Unit-free accessor over the same _value that Value(UnitsEnum.DefaultAndBase) uses;
        ''' setting 2.0 here makes that call return 2.0.
        ''' </summary>
        Public Overloads Property Value() As Double Implements IPhysicalQuantityOfDouble_Density.Value
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter repeats the read-only base's conversion, and the setter applies the inverse,
        ''' ConvertDisplayedToInternal, before storing. The base unit's enum or DefaultAndBase skip
        ''' conversion entirely. A unit from another quantity raises NotImplementedException, and a
        ''' Density unit that is not a DerivedUnit fails the cast.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Example: Value(UnitsEnum.DefaultAndBase) = 3.0 stores 3.0 unchanged; with a
                ' derived Density unit the stored number is whatever that unit's
                ' ConvertDisplayedToInternal returns for 3.0.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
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

#Region "IDeepCloneable<IPhysicalQuantityOfDouble_Density> (readonly)"

#End Region 'IDeepCloneable<IPhysicalQuantityOfDouble_Density> (readonly)

#End Region 'Methods

    End Class

End Namespace
