' Describes two units of the RelativeHumidity quantity. Relativehumidity_ is the base unit and has
' an empty name and symbol. Relativehumidity_Percent derives from it by a ratio of 100 and names
' it through BaseUnit. Internal values are on the scale of the unnamed base unit and are
' multiplied by 100 for display, then by 0.01 on input. Shared read-only fields hold the metadata
' and are filled once per class on first use.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units
    ''' <summary>
    ''' The base unit of RelativeHumidity, with no prefix and no conversion overrides;
    ''' Relativehumidity_Percent refers to it.
    ''' </summary>
    Public Class Relativehumidity_
        Inherits BaseUnit
        Implements IPhysicalUnit(Of RelativeHumidity)

#Region "Static"

        ''' <summary>
        ''' Set in the shared constructor, where the declaring type is this class, so the field
        ''' equals GetType(Relativehumidity_).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(RelativeHumidity)
        ''' <summary>
        ''' The cast throws during type initialization if GetInstance returns an object that is not
        ''' a None.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                ' Empty, so a value shown in the base unit gets no name text.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' Also empty, so appending the symbol adds no characters.
                Return ""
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
                Return PhysicalQuantities.RelativeHumidity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Relativehumidity_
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

    ''' <summary>
    ''' Derived from Relativehumidity_ by a ratio of 100; its numbers match those of
    ''' Length_Zentimeter.
    ''' </summary>
    Public Class Relativehumidity_Percent
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of RelativeHumidity)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(RelativeHumidity)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' Internal values for this unit are on the Relativehumidity_ scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Relativehumidity_)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Percent"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' The only unit in these files whose displayed values are percentages.
                Return "%"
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
                Return PhysicalQuantities.RelativeHumidity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Relativehumidity_Percent
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _none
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
            ' For example, 0.45 internal becomes 45 displayed. Nothing here limits the range, so
            ' 1.2 becomes 120 unchanged.
            Return internal * 100.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 45 displayed becomes 0.45 internal. Because 0.01 is inexact in Double,
            ' round trips can differ in the last bits.
            Return displayed * 0.01
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by; change the two
                ' together.
                Return 100.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by.
                Return 0.01
            End Get
        End Property

#End Region
    End Class
End Namespace
