Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Base class for a physical quantity of the <see cref="Time"/> kind.
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_Time_readonly
      Inherits PhysicalQuantityOfDouble(Of Time)
      Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Time)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Time), IDeepCloneAndDeepCopy

#Region "Construction"

      ''' <summary>
      ''' Caches the base unit and unit system once for the class. The unit lookups in Value(u) and
      ''' the BaseUnit and UnitSystem properties depend on these fields. The shared constructor runs
      ''' before the first instance of this class or its editable subclass exists.
      ''' </summary>
      Shared Sub New()
         _baseunit = _physicalquantity.BaseUnit
         _unitsystem = _physicalquantity.UnitSystem
      End Sub

      ''' <summary>
      ''' Creates the object with value = 0.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Copy constructor.
      ''' </summary>
      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Time_readonly)
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Copy constructor.
      ''' </summary>
      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Time_readonly)
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Copy constructor.
      ''' </summary>
      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Time))
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Creates teh object and sets its value.
      ''' </summary>
      ''' <param name="invalue">value in units of the physical quantity</param>
      Public Sub New(invalue As Double)
         ' Stored as given, in the base unit, unchecked.
         _value = invalue
      End Sub

#End Region  ' Construction

#Region "Interface PhysicalQuantityOfDouble_Time_readonly"

      ''' <summary>
      ''' numeric value of the quantity in the default unit of the <see cref="PhysicalQuantitiesClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads ReadOnly Property Value As Double
         Get
            ' Gives the same number as Value(DefaultAndBase).
            Return _value
         End Get
      End Property

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantitiesClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' The base unit and DefaultAndBase skip conversion. Any other unit must belong to
            ' Time.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                  ' Relies on every non-base Time unit converting to DerivedUnit, which supplies
                  ' the display conversion.
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  ' A unit of another quantity is rejected instead of yielding a wrong number.
                  Throw New System.NotImplementedException
               End If
            End If
         End Get
      End Property

      Public Overrides ReadOnly Property BaseUnit As Units.BaseUnit
         Get
            Return _baseunit
         End Get
      End Property

      Public Overrides ReadOnly Property UnitSystem As Units.UnitSystem
         Get
            Return _unitsystem
         End Get
      End Property

      Public Overrides ReadOnly Property IsLevel As Boolean
         Get
            ' Read from the quantity definition on each call, not cached.
            Return _physicalquantity.IsLevel
         End Get
      End Property

#End Region  ' Interface

#Region "Static Operators"

      ''' <summary>
      ''' Addition.
      ''' </summary>
      Public Shared Operator +(a As PhysicalQuantityOfDouble_Time_readonly, b As PhysicalQuantityOfDouble_Time_readonly) As PhysicalQuantityOfDouble_Time
         ' Adds base-unit numbers, e.g. 60 + 30 gives 90. The result is always the editable type.
         ' A Nothing operand throws NullReferenceException.
         Dim c As New PhysicalQuantityOfDouble_Time
         c._value = a._value + b._value
         Return c
      End Operator

      ''' <summary>
      ''' Subtraction.
      ''' </summary>
      Public Shared Operator -(a As PhysicalQuantityOfDouble_Time_readonly, b As PhysicalQuantityOfDouble_Time_readonly) As PhysicalQuantityOfDouble_Time
         ' Subtracts base-unit numbers, e.g. 60 - 30 gives 30, returning the editable type.
         Dim c As New PhysicalQuantityOfDouble_Time
         c._value = a._value - b._value
         Return c
      End Operator

#End Region  ' Static Operators

#Region "Interface ICloneable_DeepCopy"

      Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_Time
         ' Instances of this class and of its subclasses, the editable one included, are
         ' copied.
         If Not (TypeOf Me Is PhysicalQuantityOfDouble_Time_readonly) Then Throw New Exception("wrong DeepCopy called")
         ' The copy is always editable, even when taken from a readonly instance.
         Dim result As New PhysicalQuantityOfDouble_Time(Me)
         Return result
      End Function

      Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
         ' Routes to DeepCopy and so inherits its type check.
         Return DeepCopy()
      End Function

      Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Time)
         Return DeepCopy()
      End Function

      Protected Overloads Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Time)
         Return DeepCopy()
      End Function

      Private Function IDeepCloneableWithUnitDefault_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Time) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Time)).DeepCopy
         ' Goes through the protected overload, which ends in DeepCopy, so the same check applies.
         Return Me.IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy
      End Function

      Private Shadows Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Time Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Time).DeepCopy
         Return DeepCopy()
      End Function

      Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Time)
         ' A Nothing target is silently ignored. Only the value is copied.
         If Not (target Is Nothing) Then target._value = Me._value
      End Sub

      Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
         ' A target of another type fails this implicit conversion from Object.
         Dim t As PhysicalQuantityOfDouble_Time = target
         If t Is Nothing Then
            ' Unlike the typed overload, a Nothing target throws here.
            Throw New Exception
         Else
            t._value = Me._value
         End If
      End Sub


#End Region  ' Interface ICloneable_DeepCopy

   End Class  ' PhysicalQuantityOfDouble_Time_readonly

End Namespace  ' PhysicalQuantities
