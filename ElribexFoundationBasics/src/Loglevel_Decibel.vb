' Describes the Decibel unit of the LogLevel quantity as a base unit. It inherits BaseUnit, names
' no base unit of its own, overrides no conversion members and carries no prefix. Shared fields
' are set once on first use, and every getter returns one of them or a constant, so all instances
' report identical metadata.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units

    Public Class Loglevel_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of LogLevel)

#Region "Static"

        ''' <summary>
        ''' Runs in the shared constructor, so the declaring type is this class; the field equals
        ''' GetType(Loglevel_Decibel).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type = _
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(LogLevel)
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
                ' Loglevelbonus_Decibel returns the same name and symbol, so only
                ' PhysicalQuantitiesEnum, UnitsEnum and the type itself tell the two apart.
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "dB"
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
                ' Must agree with _pqtype; both tie this unit to LogLevel.
                Return PhysicalQuantities.LogLevel
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Loglevel_Decibel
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
