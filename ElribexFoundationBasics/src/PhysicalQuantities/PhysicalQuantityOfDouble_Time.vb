' Makes a time quantity editable on top of its read-only base, which holds the number in _value
' and sets _baseunit once per type. Every constructor hands off to the base, so the default one
' yields 0. SetAs and the parameterless Value write the stored base-unit number directly. Value(u)
' reads and writes through a chosen unit, converting via that unit's DerivedUnit instance unless
' it is the base unit or DefaultAndBase.
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
   ''' <summary>
   ''' Represents a value of the <see cref="PhysicalQuantities.Time"/> class.
   ''' </summary>
   Public Class PhysicalQuantityOfDouble_Time
      Inherits PhysicalQuantityOfDouble_Time_readonly

#Region "Construction"

      Public Sub New()
         ' Chains to the Double constructor, so the value begins at 0.
         Me.New(0)
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Time)
         ' DirectCast selects the base constructor taking the read-only class instead of one
         ' taking an interface.
         MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_Time_readonly))
      End Sub

      Public Sub New(sourceObject As PhysicalQuantityOfDouble_Time_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Time_readonly)
         MyBase.New(sourceObject)
      End Sub

      Public Sub New(invalue As Double)
         MyBase.New(invalue)
      End Sub

#End Region ' Construction

#Region "Interface"

      Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Time))
         ' Copies the source's number as read in DefaultAndBase, with no conversion; a Nothing
         ' source raises NullReferenceException.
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
            ' Assigns without conversion; the number is taken to be in the base unit.
            _value = value
         End Set
      End Property

      ''' <summary>
      ''' Contains the Display design of the values in the different Units of the <see cref="PhysicalQuantityClass"/>.
      ''' </summary>
      <Display(AutoGenerateField:=False)>
      Public Overloads Property Value(ByVal u As UnitsEnum) As Double
         Get
            ' A request in the base unit or DefaultAndBase returns the stored number untouched.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               Return _value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               ' Units of a different quantity are refused with NotImplementedException.
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                  Dim tt As Units.DerivedUnit = t
                  Return tt.ConvertInternalToDisplayed(_value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Get
         Set(ByVal Value As Double)
            ' Base-unit writes skip conversion, e.g. setting 60 with DefaultAndBase gives _value =
            ' 60.
            If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
               _value = Value
            Else
               Dim t As Units.PhysicalUnit
               t = Units.PhysicalUnit.GetInstance(u)
               If t.PhysicalQuantitiesEnum = PhysicalQuantities.Time Then
                  Dim tt As Units.DerivedUnit = t
                  ' Converts from the requested unit to the internal base-unit number; the
                  ' implicit cast above fails at run time if the unit instance is not a
                  ' DerivedUnit.
                  _value = tt.ConvertDisplayedToInternal(Value)
               Else
                  Throw New System.NotImplementedException
               End If
            End If
         End Set
      End Property

#End Region  ' Interface

   End Class  ' Time

End Namespace  ' PhysicalQuantities
