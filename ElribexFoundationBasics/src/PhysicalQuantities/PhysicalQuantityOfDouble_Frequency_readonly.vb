' Read-only frequency quantity holding a single Double in the base unit of Frequency. Its shared
' constructor caches the base unit and unit system used by every instance. Value(u) either returns
' the stored number or converts it with a DerivedUnit of Frequency. Addition, subtraction and all
' cloning paths create the mutable PhysicalQuantityOfDouble_Frequency.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Frequency
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Frequency_readonly
        Inherits PhysicalQuantityOfDouble(Of Frequency)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Frequency), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Executes once, ahead of first use of the class. It copies the descriptor's base unit and
        ''' unit system into shared fields that the unit shortcut and the BaseUnit and UnitSystem
        ''' properties read.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Frequency_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Frequency_readonly)
            MyBase.New(sourceObject)
        End Sub



        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Frequency))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The parameterless base constructor runs implicitly first. Then invalue is stored as a
        ''' base-unit number without conversion.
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
        ''' Take a stored 50. The base unit or DefaultAndBase returns 50, and another Frequency unit
        ''' returns its ConvertInternalToDisplayed(50). A unit of a different quantity throws
        ''' NotImplementedException. A Frequency unit that is not a DerivedUnit makes the CType
        ''' throw InvalidCastException.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency) Then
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

        ''' <summary>
        ''' Delegates to the shared quantity descriptor, so the flag does not depend on the stored
        ''' number.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Sums the base-unit numbers into a new mutable object, for example 50 plus 10 gives 60,
        ''' and leaves both operands unchanged. A Nothing operand raises NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_Frequency_readonly, b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDouble_Frequency
            Dim c As New PhysicalQuantityOfDouble_Frequency()
            c._value = a._value + b._value
            Return c
        End Operator


        ''' <summary>
        ''' Returns a minus b in a new mutable object, so 10 minus 50 is -40. Negative results are
        ''' not rejected.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_Frequency_readonly, b As PhysicalQuantityOfDouble_Frequency_readonly) As PhysicalQuantityOfDouble_Frequency
            Dim c As New PhysicalQuantityOfDouble_Frequency()

            c._value = a._value - b._value
            Return c
        End Operator


        ''' <summary>
        ''' Creates the editable PhysicalQuantityOfDouble_Frequency from Me using its copy
        ''' constructor, so clones are always of the mutable type.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_Frequency
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Frequency_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_Frequency(Me)
            Return result

        End Function
        ''' <summary>
        ''' The remaining DeepCopy overrides and interface implementations forward to DeepCopy, so
        ''' all of them return the same mutable Frequency object.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function
        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Frequency)
            Return Me.DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Frequency_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Frequency Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Frequency).DeepCopy
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Transfers just the number into the target. Nothing is done when the target is Nothing.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Frequency)
            If Not target Is Nothing Then
                target._value = _value
            Else

            End If

        End Sub

        ''' <summary>
        ''' Through IDeepCloneAndDeepCopy, a target that is not PhysicalQuantityOfDouble_Frequency
        ''' makes DirectCast throw InvalidCastException. A Nothing target throws an Exception
        ''' instead of being ignored.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim target2 As PhysicalQuantityOfDouble_Frequency = DirectCast(target, PhysicalQuantityOfDouble_Frequency)
            If Not target2 Is Nothing Then
                target2._value = _value
            Else
                Throw New Exception()
            End If

        End Sub

    End Class
End Namespace
