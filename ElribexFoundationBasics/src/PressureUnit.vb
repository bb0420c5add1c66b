' Describes three units of the Pressure quantity. Pressure_Pascal is the base unit, and
' Pressure_Kilopascal and Pressure_Millipascal derive from it by a ratio of 1000, each naming
' Pressure_Pascal through BaseUnit. Internal values are on the Pascal scale and are multiplied
' into the chosen unit for display, then back on input. Kilopascal shrinks the displayed number
' and Millipascal enlarges it, so their conversion constants are swapped relative to each other.
' Shared read-only fields hold the metadata and are filled when each class is first used.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units


    ''' <summary>
    ''' Its numbers are identical to those of Power_Kilowatt, since both divide the base value by
    ''' 1000 for display.
    ''' </summary>
    Public Class Pressure_Kilopascal
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Pressure)

#Region "Static"

        ''' <summary>
        ''' Set in the shared constructor, so the declaring type is this class and the field equals
        ''' GetType(Pressure_Kilopascal).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Pressure)
        ''' <summary>
        ''' The cast throws during type initialization if GetInstance returns something other than a
        ''' Kilo.
        ''' </summary>
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        ''' <summary>
        ''' Internal values for this unit are on the Pressure_Pascal scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Pressure_Pascal)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Kilopascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "kPa"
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
                Return PhysicalQuantities.Pressure
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Pressure_Kilopascal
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
            ' For example, 101325 internal becomes 101.325 displayed.
            Return internal * 0.001
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 101.325 displayed becomes 101325 internal; Double rounding can leave a
            ' small difference after a round trip.
            Return displayed * 1000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by, which is 0.001
                ' here rather than 1000.
                Return 0.001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by; keep them in
                ' step.
                Return 1000.0
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Derived from Pressure_Pascal by a ratio of 1000, with the displayed number being the larger
    ''' one.
    ''' </summary>
    Public Class Pressure_Millipascal
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Pressure)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Pressure)
        ''' <summary>
        ''' The cast fails at type initialization if GetInstance returns an object that is not a
        ''' Milli.
        ''' </summary>
        Private Shared ReadOnly _milli As Milli =
            CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        ''' <summary>
        ''' Same base unit as Pressure_Kilopascal, so values in either unit meet on the Pascal
        ''' scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Pressure_Pascal)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Millipascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "mPa"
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
                Return PhysicalQuantities.Pressure
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Pressure_Millipascal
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
            ' For example, 0.5 internal becomes 500 displayed.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 500 displayed becomes 0.5 internal.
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
    ''' The base unit of Pressure. It has no prefix and no conversion overrides, and both derived
    ''' pressure units name it through BaseUnit.
    ''' </summary>
    Public Class Pressure_Pascal
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Pressure)

#Region "Static"

        ''' <summary>
        ''' Runs in the shared constructor, so the field equals GetType(Pressure_Pascal).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Pressure)
        ''' <summary>
        ''' The cast throws during type initialization if GetInstance returns something other than a
        ''' None.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Pascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "Pa"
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
                Return PhysicalQuantities.Pressure
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Pressure_Pascal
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
