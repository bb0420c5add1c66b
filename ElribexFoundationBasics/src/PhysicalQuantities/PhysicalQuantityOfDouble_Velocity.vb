' Makes a velocity quantity editable on top of its read-only base, which keeps the number in
' _value and fixes _baseunit per type in its shared constructor. Constructors all delegate to the
' base, so the default one starts at 0. SetAs and the parameterless Value store base-unit numbers
' directly. Value(u) goes through the chosen unit's DerivedUnit instance for any unit other than
' the base unit or DefaultAndBase.
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Represents a value of the <see cref="PhysicalQuantities.Velocity"/> class.
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_Velocity
      Inherits PhysicalQuantityOfDouble_Velocity_readonly

#Region "Construction"

      Public Sub New()
         ' Delegates to the Double constructor, so _value starts at 0.
         Me.New(0)
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Velocity)
         ' The cast binds the base call to the overload for the read-only class rather than an
         ' interface overload.
         MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_Velocity_readonly))
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Velocity_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Velocity_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(invalue As Double)
         MyBase.New(invalue)
      End Sub

#End Region ' Construction

#Region "Interface"

      Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Velocity))
         ' Reads the source in DefaultAndBase, so its base-unit number is copied without
         ' conversion; Nothing as source raises NullReferenceException.
         _value = b.Value(UnitsEnum.DefaultAndBase)
      End Sub

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantityClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Property Value As Double
         Get
            Return _value
         End Get
         Set(ByVal value As Double)
            ' Stores the number unchanged, in the base unit.
            _value = value
         End Set
      End Property

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantityClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' For the base unit or DefaultAndBase the stored number is already in the requested
            ' unit and comes back as is.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               ' Any unit of another quantity ends in NotImplementedException rather than a
               ' conversion.
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Get
         Set(ByVal Value As Double)
            ' Same test as the getter, e.g. writing 3.0 with DefaultAndBase stores _value = 3.0.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               _value = Value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
                  Dim tt As Units.DerivedUnit = t
                  ' Turns the displayed number into the internal base-unit number, the reverse of
                  ' the getter's conversion; a unit instance that is not a DerivedUnit fails at
                  ' the cast above.
                  _value = tt.ConvertDisplayedToInternal(Value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Set
      End Property

#End Region  ' Interface

   End Class  ' Velocity

End Namespace  ' PhysicalQuantities
