' Mutable length quantity extending the read-only length class with setters. The inherited _value
' keeps Length in its base unit. Writes made in any other Length unit are converted into that base
' unit, and reads convert back out of it the same way the read-only parent does.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Length
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Length
        Inherits PhysicalQuantityOfDouble_Length_readonly
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This and the following copy constructors pass the source to the read-only class's
        ''' constructor of the same parameter type.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Length)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Length_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Length_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' Copies the other quantity's base-unit number, requested as DefaultAndBase, so no
        ''' conversion occurs. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of Length))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Overloads hides the read-only property, so only references typed as this class can
        ''' assign. The number goes into _value unchecked.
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
        ''' In the setter, the base unit or DefaultAndBase stores value as given, another Length
        ''' unit stores ConvertDisplayedToInternal(value), and a unit of any other quantity throws
        ''' NotImplementedException before _value changes.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Length) Then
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
                    If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Length) Then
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
