' Read-only energy quantity whose only state is a Double held in the base unit of Energy. It also
' implements IPhysicalQuantityOfDouble_Energy_readonly, so code typed against that interface gets
' the same value access and cloning. A shared constructor caches the base unit and unit system.
' Value(u) converts only through DerivedUnit instances of Energy. Sums, differences and every
' DeepCopy route produce the mutable PhysicalQuantityOfDouble_Energy.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Energy
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Energy_readonly
        Inherits PhysicalQuantityOfDouble(Of Energy)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy)), IPhysicalQuantityOfDouble_Energy_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_Energy), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once before the class is first used. BaseUnit, UnitSystem and the base-unit
        ''' comparison in Value(u) all depend on these two shared fields being set here.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Energy_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Energy_readonly)
            MyBase.New(sourceObject)
        End Sub



        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Energy))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' After the implicit parameterless base constructor runs, invalue becomes the base-unit
        ''' number as given.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub

        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Suppose 250 is stored. The base unit or DefaultAndBase returns 250 as it is, an Energy
        ''' unit returns its ConvertInternalToDisplayed(250), and a unit of another quantity throws
        ''' NotImplementedException. The CType also requires the Energy unit to be a DerivedUnit, or
        ''' it throws InvalidCastException.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Energy) Then
                    Dim uInstanceDerived = CType(uInstance, DerivedUnit)
                    Return uInstanceDerived.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property

        Public Overloads Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit

            End Get
        End Property

        Public Overloads Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Adds the two base-unit numbers into a fresh mutable object, so 250 plus 50 holds 300.
        ''' The operands stay unchanged. A Nothing operand fails with NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_Energy_readonly, b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDouble_Energy
            Dim c As New PhysicalQuantityOfDouble_Energy()
            c._value = a._value + b._value
            Return c
        End Operator


        ''' <summary>
        ''' Computes a minus b, so 50 minus 250 gives -200. No lower bound is applied.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_Energy_readonly, b As PhysicalQuantityOfDouble_Energy_readonly) As PhysicalQuantityOfDouble_Energy
            Dim c As New PhysicalQuantityOfDouble_Energy()

            c._value = a._value - b._value
            Return c
        End Operator


        ''' <summary>
        ''' Returns a new editable PhysicalQuantityOfDouble_Energy, built from Me by that class's
        ''' copy constructor.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_Energy
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Energy_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_Energy(Me)
            Return result

        End Function
        ''' <summary>
        ''' This override and the interface implementations that follow simply return DeepCopy.
        ''' Every clone path, including the IPhysicalQuantityOfDouble_Energy_readonly one, yields
        ''' the mutable Energy object.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function
        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Energy)
            Return Me.DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_PowerOrEnergy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Energy_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Energy Implements IPhysicalQuantityOfDouble_Energy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Energy_DeepCopy() As IPhysicalQuantityOfDouble_Energy Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Energy).DeepCopy
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Writes only the number into the given mutable target. A Nothing target is skipped
        ''' without error.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Energy)
            If Not target Is Nothing Then
                target._value = _value
            Else

            End If

        End Sub

        ''' <summary>
        ''' Used through IDeepCloneAndDeepCopy. A target of another type fails the DirectCast with
        ''' InvalidCastException, and a Nothing target throws an Exception, unlike the typed
        ''' overload.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim target2 As PhysicalQuantityOfDouble_Energy = DirectCast(target, PhysicalQuantityOfDouble_Energy)
            If Not target2 Is Nothing Then
                target2._value = _value
            Else
                Throw New Exception()
            End If

        End Sub

    End Class
End Namespace
