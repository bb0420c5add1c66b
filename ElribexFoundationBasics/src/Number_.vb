' Describes the unit of the Number quantity as a base unit with no prefix, an empty name and an
' empty symbol. It inherits BaseUnit and overrides no conversion, so it carries only metadata.
' Shared fields are set once on first use, and every getter returns one of them or a constant.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units
    Public Class Number_
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Number)

#Region "Static"

        ''' <summary>
        ''' Runs in the shared constructor, where the declaring type is this class, so the field
        ''' equals GetType(Number_).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Number)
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
                ' Empty, unlike most named units in these files; joining a value with this
                ' UnitName adds no characters.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' Also empty, so appending the symbol to a formatted value leaves the value text
                ' unchanged.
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
                ' Must agree with _pqtype, which holds GetType(Number).
                Return PhysicalQuantities.Number
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                ' The trailing underscore is part of the enum member's name, matching the class
                ' name.
                Return Units.UnitsEnum.Number_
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
