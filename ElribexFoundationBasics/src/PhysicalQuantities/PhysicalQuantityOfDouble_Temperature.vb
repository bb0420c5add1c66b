' Makes a temperature quantity editable on top of its read-only base, which keeps the number in
' _value and fixes _baseunit per type in its shared constructor. Constructors all delegate to the
' base. SetAs copies another quantity's base-unit number. Value(u) reads or writes through the
' requested unit, converting with that unit's DerivedUnit instance whenever it is not the base
' unit.
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Represents a value of the <see cref="PhysicalQuantities.Temperature"/> class.
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_Temperature
      Inherits PhysicalQuantityOfDouble_Temperature_readonly

#Region "Construction"

      Public Sub New()
         ' Delegates to the Double constructor, giving _value = 0.
         Me.New(0)
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Temperature)
         ' The cast picks the base constructor that takes the read-only class, not an interface
         ' overload.
         MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_Temperature_readonly))
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Temperature_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Temperature_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(invalue As Double)
         MyBase.New(invalue)
      End Sub

#End Region ' Construction

#Region "Interface"

      Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Temperature))
         ' Takes the source's number in DefaultAndBase, so no unit conversion happens; Nothing as
         ' source raises NullReferenceException.
         _value = b.Value(UnitsEnum.DefaultAndBase)
      End Sub

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantityClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' The base unit and DefaultAndBase both read _value as stored.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               ' Only units of the Temperature quantity are accepted; any other ends in
               ' NotImplementedException.
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Get
         Set(ByVal Value As Double)
            ' Writing in the base unit stores the number as is, e.g. 20 in DefaultAndBase gives
            ' _value = 20.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               _value = Value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Temperature Then
                  Dim tt As Units.DerivedUnit = t
                  ' The unit converts the displayed number back to the internal one; a unit
                  ' instance that is not a DerivedUnit fails at the conversion above.
                  _value = tt.ConvertDisplayedToInternal(Value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Set
      End Property

#End Region  ' Interface

   End Class  ' Temperature

End Namespace  ' PhysicalQuantities
