' Makes a rainfall-rate quantity editable on top of its read-only base. The base holds the number
' in _value and sets _baseunit once per type in its shared constructor. Every constructor here
' funnels into the base. SetAs and the parameterless Value store a base-unit number directly.
' Value(u) first converts from the requested unit through the unit's DerivedUnit instance.
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Represents a value of the <see cref="PhysicalQuantities.RainfallRate"/> class.
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_RainfallRate
      Inherits PhysicalQuantityOfDouble_RainfallRate_readonly

#Region "Construction"

      Public Sub New()
         ' Chains to the Double constructor, so a new instance starts with _value = 0.
         Me.New(0)
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_RainfallRate)
         ' DirectCast makes the base call bind to the overload taking the read-only class rather
         ' than an interface overload.
         MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_RainfallRate_readonly))
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_RainfallRate_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_RainfallRate_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(invalue As Double)
         MyBase.New(invalue)
      End Sub

#End Region ' Construction

#Region "Interface"

      Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of RainfallRate))
         ' Reads the source in DefaultAndBase, so the number is copied in the base unit without
         ' conversion; a Nothing source raises NullReferenceException.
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
            ' Stores the number as given, taken to be in the base unit.
            _value = value
         End Set
      End Property

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantityClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' Both the type's own base unit and DefaultAndBase mean the stored number is already
            ' in the requested unit, so it is returned unchanged.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
                  ' Implicit narrowing conversion: a unit instance that is not a DerivedUnit fails
                  ' here at run time.
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Get
         Set(ByVal Value As Double)
            ' Same test as the getter, e.g. setting 2.5 with DefaultAndBase leaves _value = 2.5.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               _value = Value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
                  Dim tt As Units.DerivedUnit = t
                  ' Converts the displayed number to the internal base-unit number before storing,
                  ' the opposite direction to the getter.
                  _value = tt.ConvertDisplayedToInternal(Value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Set
      End Property

#End Region  ' Interface

   End Class  ' RainfallRate

End Namespace  ' PhysicalQuantities
