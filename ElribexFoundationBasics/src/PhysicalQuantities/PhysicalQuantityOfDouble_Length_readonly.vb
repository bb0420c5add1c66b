' Holds one length as a single Double in the base unit of the Length quantity, and exposes it
' read-only. The base unit and unit system sit in shared fields that the shared constructor fills
' once, so every instance reads the same pair. Value either returns the stored number or converts
' it through a DerivedUnit of Length, and it throws for units of any other quantity. Addition,
' subtraction and every DeepCopy route return the writable PhysicalQuantityOfDouble_Length, so the
' operands are never changed. DeepCopyInPlace moves only the number, because the units are not
' kept per object.
Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_Length_readonly
        Inherits PhysicalQuantityOfDouble(Of Length)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Length))
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Length)
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_Length)
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once, before the first instance is built or a shared member is used. It copies the
        ''' base unit and unit system from _physicalquantity, so that BaseUnit, UnitSystem and the
        ''' unit test in Value need no per-instance state.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Sub New()

        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Length_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Length_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Length))
            MyBase.New(sourceObject)
        End Sub


        ''' <summary>
        ''' Stores invalue unchanged, so the caller must already give the number in the base unit;
        ''' nothing is converted here.
        ''' </summary>
        Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' The base unit and DefaultAndBase both return the raw number. Any other unit is looked up
        ''' with PhysicalUnit.GetInstance and must belong to Length. Because Or does not
        ''' short-circuit, _baseunit.UnitsEnum is read even when u is DefaultAndBase.
        ''' </summary>
        Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    Dim x As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If x.PhysicalQuantitiesEnum = PhysicalQuantities.Length Then
                        ' This cast assumes that every Length unit other than the base unit is a
                        ' DerivedUnit; a unit object of another class makes CType throw
                        ' InvalidCastException.
                        Dim dux As Units.DerivedUnit = CType(x, Units.DerivedUnit)
                        Return dux.ConvertInternalToDisplayed(_value)
                    Else
                        ' A unit of another quantity is rejected rather than converted.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
        End Property


        Overrides ReadOnly Property BaseUnit() As Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Overrides ReadOnly Property UnitSystem() As Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Taken from the shared _physicalquantity, so the answer is the same for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property


        ''' <summary>
        ''' Adds the base-unit numbers directly: 2.5 + 1.0 gives a new writable quantity holding
        ''' 3.5, and neither operand changes. A Nothing operand throws NullReferenceException when
        ''' its field is read.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Length_readonly, ByVal b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDouble_Length
            Dim result As New PhysicalQuantityOfDouble_Length

            result._value = a._value + b._value

            Return result
        End Operator

        ''' <summary>
        ''' Works the same way as +: 2.5 - 1.0 gives 1.5, and a negative result such as 1.0 - 2.5 =
        ''' -1.5 is stored as is.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Length_readonly, ByVal b As PhysicalQuantityOfDouble_Length_readonly) As PhysicalQuantityOfDouble_Length
            Dim result As New PhysicalQuantityOfDouble_Length

            result._value = a._value - b._value

            Return result
        End Operator

        ''' <summary>
        ''' Builds a new writable object through its copy constructor from Me, so the copy is
        ''' independent of this instance and can be edited even when Me is the read-only class.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_Length
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Length_readonly Then Throw New Exception("wrong DeepCopy called")
            'the actual copying
            Dim copy As New PhysicalQuantityOfDouble_Length(Me)
            'output
            Return copy
        End Function

        ''' <summary>
        ''' Sends the base-interface copy request to DeepCopy, so each copy route yields the same
        ''' writable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Length)
            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' Explicit interface implementation that forwards to the public DeepCopy.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Length) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of [Length])).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDouble_Length_DeepCopy() As IPhysicalQuantityOfDouble_Length Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Length).DeepCopy
            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' Copies only the stored number, because the units are shared per type. A Nothing target
        ''' is silently skipped.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Length) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_Length).DeepCopyInPlace
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub
        ''' <summary>
        ''' CType throws InvalidCastException for an object of another type. A Nothing target stays
        ''' Nothing and reaches the plain Exception, unlike the typed overload, which ignores
        ''' Nothing.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim targetAsPhysicalQuantityOfDouble As PhysicalQuantityOfDouble_Length = CType(target, PhysicalQuantityOfDouble_Length)
            If targetAsPhysicalQuantityOfDouble IsNot Nothing Then
                targetAsPhysicalQuantityOfDouble._value = _value
            Else
                Throw New Exception
            End If
        End Sub

    End Class


End Namespace
