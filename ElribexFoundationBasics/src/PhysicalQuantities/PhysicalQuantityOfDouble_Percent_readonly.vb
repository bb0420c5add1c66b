' Models a percent quantity held as one Double in base form and exposes it read-only, while
' holding the arithmetic and copy logic that the writable subclass inherits. A shared constructor
' takes the base unit and the unit system from the shared quantity descriptor. The unit-aware
' Value getter compares u against that base unit to choose between returning the stored number and
' converting it through a DerivedUnit. The + and - operators and every DeepCopy path create a new
' writable PhysicalQuantityOfDouble_Percent, so operands and source are not altered.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

Namespace PhysicalQuantities
 Public Class PhysicalQuantityOfDouble_Percent_readonly
    Inherits PhysicalQuantityOfDouble(Of Percent)
    Implements IPhysicalQuantityOfDouble_Percent_readonly

    ''' <summary>
    ''' These are shared fields, set once before the first instance or shared member use. Value(u)
    ''' reads _baseunit.UnitsEnum and relies on this having run.
    ''' </summary>
    Shared Sub New()
        _baseunit = _physicalquantity.BaseUnit
        _unitsystem = _physicalquantity.UnitSystem

    End Sub

#Region "Constructor"

    Public Sub New()

    End Sub


    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Percent_readonly)
        MyBase.New(sourceObject)
    End Sub


    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Percent_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Percent))
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>
    ''' Assigns _value directly, so the number is treated as already in base form.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        _value = invalue

    End Sub

#End Region


#Region "Value Property"
    Public Overloads ReadOnly Property Value As Double Implements IPhysicalQuantityOfDouble_Percent_readonly.Value
        Get
            Return _value

        End Get

    End Property


    <Display(AutoGenerateField:=False)> _
    Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double

        Get
            ' Both comparisons are made because Or does not short-circuit. On a match, the stored
            ' value is returned with no lookup.
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim CurrentUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only Percent units are converted. Any other quantity ends at
                ' NotImplementedException.
                If CurrentUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Percent Then
                    Dim u1 As DerivedUnit
                    ' Throws InvalidCastException if the Percent unit is not a DerivedUnit.
                    u1 = CurrentUnit
                    Return u1.ConvertInternalToDisplayed(_value)
                End If
                Throw New NotImplementedException()
            End If
        End Get

    End Property

#End Region

    Public Overrides ReadOnly Property BaseUnit As BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    Public Overrides ReadOnly Property UnitSystem As UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    ''' <summary>
    ''' Taken from the shared descriptor, so every instance reports the same value.
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel As Boolean
        Get
            Return _physicalquantity.IsLevel
        End Get
    End Property

#Region "Arithmetic operators"

    ''' <summary>
    ''' Adds the raw base-form values with no unit or range check. For example, 30 + 80 returns a
    ''' new writable instance holding 110, and neither operand changes. A Nothing operand raises
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Percent_readonly, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) _
                                                                            As PhysicalQuantityOfDouble_Percent
        Dim c As New PhysicalQuantityOfDouble_Percent()
        c._value = a._value + b._value

        Return c

    End Operator
    ''' <summary>
    ''' Subtracts in base form, so 30 - 80 gives -80 + 30 = -50 in a new writable instance.
    ''' </summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Percent_readonly, ByVal b As PhysicalQuantityOfDouble_Percent_readonly) _
                                                                            As PhysicalQuantityOfDouble_Percent
        Dim c As New PhysicalQuantityOfDouble_Percent()
        c._value = a._value - b._value

        Return c

    End Operator

#End Region


#Region "Class specific Deep Copy"

    ''' <summary>
    ''' Always returns the writable subtype, built from Me by its copy constructor, even for a
    ''' read-only source.
    ''' </summary>
    Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_Percent

        If Not TypeOf Me Is PhysicalQuantityOfDouble_Percent_readonly Then _
         Throw New Exception("wrong DeepCopy called")

        Return New PhysicalQuantityOfDouble_Percent(Me)

    End Function

#End Region

#Region "Covariant DeepCopy Interface implementation"

    ''' <summary>
    ''' This and each interface DeepCopy below forward to DeepCopy, so every clone route yields a
    ''' PhysicalQuantityOfDouble_Percent.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()

    End Function

    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Percent)
        Return DeepCopy()

    End Function

    Protected Overloads Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() _
                        As IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent)).DeepCopy

        Return DeepCopy()

    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_NumberOrPercentage Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_NumberOrPercentage).DeepCopy
        Return Me.DeepCopy
    End Function
    Private Function IPhysicalQuantityOfDouble_Percent_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Percent Implements IPhysicalQuantityOfDouble_Percent_readonly.DeepCopy

        Return DeepCopy()

    End Function
    Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Percent Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Percent).DeepCopy

        Return DeepCopy()

    End Function

    ''' <summary>
    ''' Copies only _value into an existing object. A Nothing target is skipped silently.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Percent)

        If target Is Nothing Then Exit Sub

        target._value = _value

    End Sub
    Private Overloads Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace

        Dim Target2 As PhysicalQuantityOfDouble_Percent
        ' This implicit conversion from Object raises InvalidCastException for a target of an
        ' unrelated type, before the TypeOf test.
        Target2 = target

        ' A Nothing target is left untouched, as in the typed overload.
        If Target2 Is Nothing Then
            Exit Sub
        ElseIf TypeOf Target2 Is PhysicalQuantityOfDouble_Percent Then
            Target2._value = _value
        Else
            Throw New Exception
        End If

    End Sub

#End Region


 End Class
End Namespace
