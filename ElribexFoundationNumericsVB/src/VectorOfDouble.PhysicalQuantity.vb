' Adds unit information to VectorOfDouble. The type argument T names a physical quantity, and
' BaseUnit, UnitSystem and IsLevel are read from one instance of it, while the base class keeps
' the numbers.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Public Class VectorOfDouble(Of T As {PhysicalQuantity, New})
    Inherits VectorOfDouble
    Implements IPhysicalQuantityBase_readonly
    ''' <summary>
    ''' Shared, so one T instance is created per closed generic type and used by every vector of
    ''' that type.
    ''' </summary>
    Protected Shared ReadOnly physicalquantity As New T

    Public Sub New(in_n As Integer)
        MyBase.New(in_n)
    End Sub

    Public Sub New(in_data() As Double)
        MyBase.New(in_data)
    End Sub

    Public ReadOnly Property BaseUnit As BaseUnit Implements IPhysicalQuantityBase_readonly.BaseUnit
        Get
            Return physicalquantity.BaseUnit
        End Get
    End Property

    Public ReadOnly Property UnitSystem As UnitSystem Implements IPhysicalQuantityBase_readonly.UnitSystem
        Get
            Return physicalquantity.UnitSystem
        End Get
    End Property

    Public ReadOnly Property IsLevel As Boolean Implements IPhysicalQuantityBase_readonly.IsLevel
        Get
            Return physicalquantity.IsLevel
        End Get
    End Property
End Class
