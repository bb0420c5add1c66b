' Mutable frequency quantity derived from the read-only frequency class. Its setters write the
' inherited _value, which stays in the base unit of Frequency. Values given in another Frequency
' unit are converted into that base unit before storing, and reads in any unit use the same
' conversion path as the read-only parent.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Frequency
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Frequency
        Inherits PhysicalQuantityOfDouble_Frequency_readonly
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This and the next two constructors hand the source to the matching read-only
        ''' constructor, which passes it on to PhysicalQuantityOfDouble(Of Frequency).
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Frequency)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Frequency_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Frequency_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' Reads the other quantity's number in DefaultAndBase and stores it unconverted. A Nothing
        ''' argument causes NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Frequency))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Overloads hides the read-only property, so the setter is visible only through references
        ''' typed as this class. The assignment replaces the base-unit number without checks.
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
        ''' For writes, the base unit or DefaultAndBase stores value directly. Another Frequency
        ''' unit stores ConvertDisplayedToInternal(value). A unit of another quantity throws
        ''' NotImplementedException, leaving the old number in place.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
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
            Set(value As Double)
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
                    _value = value
                Else
                    Dim uInstance = PhysicalUnit.GetInstance(u)
                    If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Frequency) Then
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
