' Describes the Zentimeter unit of the Length quantity as a fixed-ratio unit derived from
' Length_Meter. Shared read-only fields are filled once, when the class is first used. Every
' property getter returns either one of those fields or a constant, so all instances report the
' same metadata. A value moves between the internal base-unit number and the displayed number by a
' single multiplication in each direction, and the two Factor properties carry those same two
' numbers.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units


    Public Class Length_Zentimeter
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Length)

#Region "Static"

        ''' <summary>
        ''' A shared field initializer runs inside the type's shared constructor, so the declaring
        ''' type of the current method is this class itself; the field therefore equals
        ''' GetType(Length_Zentimeter).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        ''' <summary>
        ''' The CType cast throws if GetInstance returns an object that is not a Zenti; because this
        ''' runs during type initialization, the failure appears on the first use of the class.
        ''' </summary>
        Private Shared ReadOnly _zenti As Zenti = CType(Prefix.GetInstance(Prefixes.Zenti), Zenti)
        ''' <summary>
        ''' Names the unit that internal values are expressed in; ConvertInternalToDisplayed takes a
        ''' number on that scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Length_Meter)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Zentimeter"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "cm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type _
            Implements IPhysicalUnit.UnitType
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType() As Type _
            Implements IPhysicalUnit.PhysicalQuantityType
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum() As PhysicalQuantities _
            Implements IPhysicalUnit.PhysicalQuantitiesEnum
            Get
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Zentimeter
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _zenti
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As Type
            Get
                Return _baseunittype
            End Get
        End Property

#End Region

#Region "Conversions"

        ''' <summary>
        ''' Scales a base-unit number to this unit; for example, 1.75 internal becomes 175
        ''' displayed.
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            Return internal * 100.0
        End Function

        ''' <summary>
        ''' Reverses ConvertInternalToDisplayed, so 175 displayed becomes 1.75 internal. Because
        ''' 0.01 has no exact Double form, a round trip can differ from the starting value in the
        ''' last bits.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            Return displayed * 0.01
        End Function

        ''' <summary>
        ''' Holds 100, the same number ConvertInternalToDisplayed multiplies by, and the next
        ''' property mirrors ConvertDisplayedToInternal; change each factor together with its
        ''' matching method.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 100.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.01
            End Get
        End Property

#End Region

    End Class
End Namespace
