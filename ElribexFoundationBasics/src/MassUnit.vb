' Describes four units of the Mass quantity. Mass_Kilogramm is the base unit, and Mass_Gramm,
' Mass_Milligramm and Mass_Mikrogramm derive from it by a fixed ratio. Each derived class names
' Mass_Kilogramm through its BaseUnit property, so internal values sit on the Kilogramm scale and
' are multiplied into the chosen unit only for display, then multiplied back on input. All
' metadata lives in shared read-only fields filled when each class is first used. Each derived
' class pairs two conversion methods with two factor properties that carry the same numbers and
' must be changed together.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units


    ''' <summary>
    ''' Derived from Mass_Kilogramm by a ratio of 1000. It carries the None prefix, while its base
    ''' unit carries Kilo.
    ''' </summary>
    Public Class Mass_Gramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Mass)

#Region "Static"

        ''' <summary>
        ''' Set in the shared constructor, so the declaring type is this class and the field equals
        ''' GetType(Mass_Gramm).
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Mass)
        ''' <summary>
        ''' The factor 1000 is written out in the conversion members; nothing here derives it from
        ''' the prefix object.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' All three derived mass units point at this type, so a value entered in any of them ends
        ''' up on the same internal scale.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Mass_Kilogramm)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Gramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "g"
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
                Return PhysicalQuantities.Mass
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Mass_Gramm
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

        ''' <summary>
        ''' For example, 0.25 internal becomes 250 displayed.
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            Return internal * 1000.0
        End Function

        ''' <summary>
        ''' For example, 250 displayed becomes 0.25 internal. Because 0.001 is not exact in Double,
        ''' a round trip can differ from the starting value in the last bits.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            Return displayed * 0.001
        End Function

        ''' <summary>
        ''' Holds the same number that ConvertInternalToDisplayed multiplies by; keep the two in
        ''' step.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        ''' <summary>
        ''' Holds the same number that ConvertDisplayedToInternal multiplies by.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.001
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' The base unit of Mass. It overrides neither the conversion members nor BaseUnit, and every
    ''' other mass unit in this file refers to it.
    ''' </summary>
    Public Class Mass_Kilogramm
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Mass)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Mass)
        ''' <summary>
        ''' This base unit carries the Kilo prefix, so a None prefix does not mark a unit as base
        ''' here; inheriting BaseUnit does.
        ''' </summary>
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Kilogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "kg"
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
                Return PhysicalQuantities.Mass
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Mass_Kilogramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _kilo
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Has the largest ratio in this file, 1000000000 between the displayed and internal numbers.
    ''' </summary>
    Public Class Mass_Mikrogramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Mass)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Mass)
        ''' <summary>
        ''' The cast throws during type initialization if GetInstance returns anything other than a
        ''' Mikro.
        ''' </summary>
        Private Shared ReadOnly _mikro As Mikro =
            CType(Prefix.GetInstance(Prefixes.Mikro), Mikro)
        ''' <summary>
        ''' Same base unit as Mass_Gramm and Mass_Milligramm.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Mass_Kilogramm)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Mikrogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' The symbol contains the non-ASCII micro sign, so any output that writes it needs
                ' an encoding that keeps that character.
                Return "µg"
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
                Return PhysicalQuantities.Mass
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Mass_Mikrogramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                Return _mikro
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
            ' Small base values become large numbers: 0.000005 internal becomes 5000 displayed.
            Return internal * 1000000000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' 5000 displayed becomes 0.000005 internal; tiny products like this carry the usual
            ' Double rounding.
            Return displayed * 0.000000001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by.
                Return 1000000000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by.
                Return 0.000000001
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Derived from Mass_Kilogramm by a ratio of 1000000, which sits between Gramm and Mikrogramm.
    ''' </summary>
    Public Class Mass_Milligramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Mass)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Mass)
        ''' <summary>
        ''' The cast fails at type initialization if GetInstance returns something other than a
        ''' Milli.
        ''' </summary>
        Private Shared ReadOnly _milli As Milli =
            CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        Private Shared ReadOnly _baseunittype As Type = GetType(Mass_Kilogramm)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                Return "Milligramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                Return "mg"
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
                Return PhysicalQuantities.Mass
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                Return Units.UnitsEnum.Mass_Milligramm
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
            ' For example, 0.002 internal becomes 2000 displayed.
            Return internal * 1000000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' For example, 2000 displayed becomes 0.002 internal.
            Return displayed * 0.000001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Holds the same number ConvertInternalToDisplayed multiplies by; change them
                ' together.
                Return 1000000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Holds the same number ConvertDisplayedToInternal multiplies by.
                Return 0.000001
            End Get
        End Property

#End Region

    End Class
End Namespace
