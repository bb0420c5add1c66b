' Describes two units of the Orientation quantity. Orientation_radiant is the base unit, and
' Orientation_Degree derives from it by a fixed ratio. Because Orientation_Degree names
' Orientation_radiant through BaseUnit, internal values are radian numbers: they are multiplied by
' 180/π for display and by π/180 on input. Shared read-only fields hold the type, quantity and
' prefix metadata and are set when each class is first used.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units


    ''' <summary>
    ''' Unlike the decimal units in these files, the ratio here is irrational, so conversions are
    ''' only as exact as the written-out constants.
    ''' </summary>
    Public Class Orientation_Degree
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Orientation)

#Region "Static"

        ''' <summary>
        ''' Set in the shared constructor, so the declaring type is this class and the field equals
        ''' GetType(Orientation_Degree).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Orientation)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' Internal values for this unit sit on the Orientation_radiant scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Orientation_radiant)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Degree"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' The symbol is the non-ASCII degree sign, so output that writes it needs an
                ' encoding that keeps that character.
                Return "°"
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
                Return PhysicalQuantities.Orientation
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Orientation_Degree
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
            ' 57.2957795130823 is 180/π; for example, π/2 internal (about 1.5708) becomes 90
            ' displayed.
            Return internal * 57.2957795130823
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' 0.0174532925199433 is π/180; for example, 90 displayed becomes about 1.5708
            ' internal. Neither constant is exact, so a round trip can drift in the last bits.
            Return displayed * 0.0174532925199433
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by, so a change to
                ' one constant must be copied to the other.
                Return 57.2957795130823
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by.
                Return 0.0174532925199433
            End Get
        End Property

#End Region

    End Class
    ''' <summary>
    ''' The base unit of Orientation, with no prefix and no conversion overrides; Orientation_Degree
    ''' refers to it.
    ''' </summary>
    Public Class Orientation_radiant
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Orientation)

#Region "Static"

        ''' <summary>
        ''' Set in the shared constructor, so the field equals GetType(Orientation_radiant).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Orientation)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)


#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "radiant"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' The symbol "rad" is what callers see, while the name keeps the spelling written
                ' here.
                Return "rad"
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
                Return PhysicalQuantities.Orientation
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                ' Must stay consistent with the UnitsEnum member of the same name, which
                ' identifies this class.
                Return Units.UnitsEnum.Orientation_radiant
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
