' Describes the Decibel unit of the SoundEnergyLevel_A_Filter quantity as a base unit with no
' prefix and no conversion overrides. Shared read-only fields set on first use hold its type,
' quantity type and prefix, and every getter returns one of them or a constant.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units

    Public Class Soundenergylevel_A_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergyLevel_A_Filter)

#Region "Static"

        ''' <summary>
        ''' Runs in the shared constructor, where the declaring type is this class, so the field
        ''' equals GetType(Soundenergylevel_A_Filter_Decibel).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type = _
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(SoundEnergyLevel_A_Filter)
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
                ' Shares the UnitName "Decibel" with Loglevel_Decibel and Loglevelbonus_Decibel,
                ' so the name alone cannot identify this unit.
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' Unlike the other two Decibel units, whose symbol is "dB", this symbol is
                ' distinct, so it can be used to tell the unit apart.
                Return "dB(A)"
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
                ' Must agree with _pqtype; both tie the unit to SoundEnergyLevel_A_Filter.
                Return PhysicalQuantities.SoundEnergyLevel_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Soundenergylevel_A_Filter_Decibel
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
