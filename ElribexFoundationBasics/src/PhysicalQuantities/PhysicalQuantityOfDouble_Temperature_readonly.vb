Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Represents a physical quantity of the 'Temperature' class (see <see cref="Measures.PhysicalQuantityClass"/>).
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_Temperature_readonly
      Inherits PhysicalQuantityOfDouble(Of Temperature)
      Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Temperature), IDeepCloneAndDeepCopy

#Region "Construction"

      ''' <summary>
      ''' Caches the base unit and unit system once for the class. Value(u), BaseUnit and UnitSystem
      ''' read these fields. This shared constructor runs before the first instance of this class or
      ''' its editable subclass is created.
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
      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Temperature_readonly)
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Copy constructor.
      ''' </summary>
      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Temperature_readonly)
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Copy constructor.
      ''' </summary>
      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Temperature))
         MyBase.New(sourceObject)
      End Sub

      ''' <summary>
      ''' Creates teh object and sets its value.
      ''' </summary>
      ''' <param name="invalue">value in units of the physical quantity</param>
      Public Sub New(invalue As Double)
         ' Stored as given, in the base unit, with no check or conversion.
         _value = invalue
      End Sub

#End Region  ' Construction

#Region "Interface PhysicalQuantityOfDouble_Temperature_readonly"

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantitiesClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' The base unit and DefaultAndBase return the stored number. Any other unit is looked
            ' up and must belong to Temperature.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                  ' Relies on every non-base Temperature unit converting to DerivedUnit, which
                  ' supplies the display conversion.
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  ' A unit of another quantity is rejected instead of returning a meaningless
                  ' number.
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
            ' Read from the quantity definition on every call, not cached like the base unit.
            Return _physicalquantity.IsLevel
         End Get
      End Property

#End Region  ' Interface PhysicalQuantityOfDouble_Temperature_readonly

#Region "Static Operators"

      ''' <summary>
      ''' Addition.
      ''' </summary>
      Public Shared Operator +(a As PhysicalQuantityOfDouble_Temperature_readonly, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDouble_Temperature
         ' Adds base-unit numbers, e.g. 20 + 5 gives 25. The result is always the editable type,
         ' even for two readonly operands. A Nothing operand throws NullReferenceException.
         Dim c As New PhysicalQuantityOfDouble_Temperature
         c._value = a._value + b._value
         Return c
      End Operator

      ''' <summary>
      ''' Subtraction.
      ''' </summary>
      Public Shared Operator -(a As PhysicalQuantityOfDouble_Temperature_readonly, b As PhysicalQuantityOfDouble_Temperature_readonly) As PhysicalQuantityOfDouble_Temperature
         ' Subtracts base-unit numbers, e.g. 20 - 5 gives 15, and also returns the editable type.
         Dim c As New PhysicalQuantityOfDouble_Temperature
         c._value = a._value - b._value
         Return c
      End Operator

#End Region  ' Static Operators

#Region "Interface ICloneable_DeepCopy"

      Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_Temperature
         ' Instances of this class and of its subclasses, the editable one included, are
         ' copied.
         If Not (TypeOf Me Is PhysicalQuantityOfDouble_Temperature_readonly) Then Throw New Exception("wrong DeepCopy called")
         ' The copy is always editable, even when taken from a readonly instance.
         Dim result As New PhysicalQuantityOfDouble_Temperature(Me)
         Return result
      End Function

      Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
         ' Every interface DeepCopy route ends in DeepCopy, so it shares the type check.
         Return DeepCopy()
      End Function

      Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Temperature)
         Return DeepCopy()
      End Function

      Private Shadows Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Temperature Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Temperature).DeepCopy
         Return DeepCopy()
      End Function

      Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Temperature)
         ' A Nothing target is ignored. Only the value is copied.
         If Not (target Is Nothing) Then target._value = Me._value
      End Sub

      Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
         ' A target of another type fails this implicit conversion from Object.
         Dim t As PhysicalQuantityOfDouble_Temperature = target
         If t Is Nothing Then
            ' Unlike the typed overload, this one throws on a Nothing target.
            Throw New Exception
         Else
            t._value = Me._value
         End If
      End Sub

#End Region  ' Interface ICloneable_DeepCopy

   End Class  ' PhysicalQuantityOfDouble_Temperature_readonly

End Namespace  ' PhysicalQuantities
