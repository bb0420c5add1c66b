' Makes a mass writable by shadowing both Value properties of
' PhysicalQuantityOfDouble_Mass_readonly with setters; storage, units, arithmetic and copying stay
' in that base class. A setter given a derived unit converts the number to the base unit before
' storing it, so _value always holds a base-unit number. Code that holds the object typed as the
' read-only class reaches only the inherited getters.
Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_Mass
        Inherits PhysicalQuantityOfDouble_Mass_readonly

        Sub New()

        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Mass)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Mass_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Mass_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Delegates to the read-only constructor, which stores the number unchanged as a base-unit
        ''' value.
        ''' </summary>
        Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Reads b through its default indexed property at DefaultAndBase and copies that base-unit
        ''' number without conversion. A Nothing b throws NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Mass))
            _value = b(Units.UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' The setter stores the number directly: Value = 5.0 keeps 5.0 in the base unit.
        ''' </summary>
        Shadows Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter mirrors the read-only version; the setter runs the conversion in reverse.
        ''' </summary>
        Shadows Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    Dim Temp As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If Temp.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim TempDerivedUnit As Units.DerivedUnit =
                            CType(Temp, Units.DerivedUnit)
                        Return TempDerivedUnit.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' The base unit or DefaultAndBase store the number unchanged.
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    _value = Value
                Else
                    Dim Temp As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If Temp.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        Dim TempDerivedUnit As Units.DerivedUnit =
                            CType(Temp, Units.DerivedUnit)
                        ' The unit must be a Mass DerivedUnit; ConvertDisplayedToInternal maps the
                        ' given number into the base unit first.
                        _value = TempDerivedUnit.ConvertDisplayedToInternal(Value)
                    Else
                        ' A unit of another quantity throws before the write, so _value keeps its
                        ' old number.
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

    End Class


End Namespace
