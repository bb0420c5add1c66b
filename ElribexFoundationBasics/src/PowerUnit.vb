' Describes three units of the Power quantity. Power_Watt is the base unit, and Power_Kilowatt and
' Power_Milliwatt derive from it by a fixed ratio, each naming Power_Watt through BaseUnit.
' Internal values are on the Watt scale and are multiplied into the chosen unit for display, then
' multiplied back on input. The two derived units scale in opposite directions: Kilowatt makes the
' displayed number smaller than the internal one, and Milliwatt makes it larger, so their factors
' are each other's reciprocals. Metadata sits in shared read-only fields filled once per class on
' first use.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units


    ''' <summary>
    ''' Derived from Power_Watt by a ratio of 1000, with the displayed number being the smaller one.
    ''' </summary>
    Public Class Power_Kilowatt
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Power)

#Region "Static"

        ''' <summary>
        ''' Runs in the shared constructor, where the declaring type is this class, so the field
        ''' equals GetType(Power_Kilowatt).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Power)
        ''' <summary>
        ''' Holding the Kilo prefix does not scale values by itself; the numbers in the conversion
        ''' members do.
        ''' </summary>
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        ''' <summary>
        ''' Internal values for this unit are on the Power_Watt scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Power_Watt)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Kilowatt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "kW"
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
                Return PhysicalQuantities.Power
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Power_Kilowatt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _kilo
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As Type
            Get
                Return _baseunittype
            End Get
        End Property

#End Region

#Region "Conversions"

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' For example, 2500 internal becomes 2.5 displayed.
            Return internal * 0.001
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 2.5 displayed becomes 2500 internal. Because 0.001 is inexact in
            ' Double, a round trip can differ in the last bits.
            Return displayed * 1000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds 0.001, the same number ConvertInternalToDisplayed multiplies by; it is the
                ' reciprocal of Power_Milliwatt's value for the same property.
                Return 0.001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by; change both
                ' together.
                Return 1000.0
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Derived from Power_Watt by a ratio of 1000, with the displayed number being the larger one;
    ''' its numbers match those of Mass_Gramm and Pressure_Millipascal.
    ''' </summary>
    Public Class Power_Milliwatt
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Power)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Power)
        ''' <summary>
        ''' The cast throws during type initialization if GetInstance returns something other than a
        ''' Milli.
        ''' </summary>
        Private Shared ReadOnly _milli As Milli = CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        Private Shared ReadOnly _baseunittype As Type = GetType(Power_Watt)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Milliwatt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "mW"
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
                Return PhysicalQuantities.Power
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Power_Milliwatt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _milli
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As Type
            Get
                Return _baseunittype
            End Get
        End Property

#End Region

#Region "Conversions"

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' For example, 0.25 internal becomes 250 displayed.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 250 displayed becomes 0.25 internal.
            Return displayed * 0.001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by.
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by.
                Return 0.001
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' The base unit of Power. It has no prefix and no conversion overrides, and both derived power
    ''' units name it through BaseUnit.
    ''' </summary>
    Public Class Power_Watt
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Power)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Power)
        ''' <summary>
        ''' The cast fails at type initialization if GetInstance returns an object that is not a
        ''' None.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Watt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "W"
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
                Return PhysicalQuantities.Power
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Power_Watt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _none
            End Get
        End Property

#End Region

    End Class
End Namespace
