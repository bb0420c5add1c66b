' Mutable area quantity that adds setters to the read-only area class. The number is still the
' single inherited _value, held in the base unit of Area, and it can now be replaced directly,
' through a chosen unit, or from another area quantity. Every read in a non-base unit converts out
' of that field, and every write in one converts back into it.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Area
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Area
        Inherits PhysicalQuantityOfDouble_Area_readonly
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Area)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Area_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Area_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' Takes the other quantity's number in DefaultAndBase, so neither side needs a conversion.
        ''' Passing Nothing makes the indexed read fail with NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Area))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Declared with Overloads over the read-only property, so only references typed as this
        ''' class see the setter. Writes go straight into _value with no unit or range check.
        ''' </summary>
        Public Overloads Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter repeats the read-only conversion. The setter mirrors it: the base unit or
        ''' DefaultAndBase stores the number as given, any other Area unit passes it through
        ''' ConvertDisplayedToInternal, and a unit of another quantity throws
        ''' NotImplementedException before _value is touched.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Area) Then
                    Dim uInstanceDerived = CType(uInstance, DerivedUnit)
                    Return uInstanceDerived.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
            Set(value As Double)
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
                    _value = value
                Else
                    Dim uInstance = PhysicalUnit.GetInstance(u)
                    If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Area) Then
                        Dim uInstanceDerived = CType(uInstance, DerivedUnit)
                        _value = uInstanceDerived.ConvertDisplayedToInternal(value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If

            End Set
        End Property

    End Class
End Namespace
