Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes


Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities.Units
    ''' <summary>
    ''' Dimensionless base unit of Percent, with an empty name and symbol and no conversions.
    ''' Percent_Gramm converts against it.
    ''' </summary>
    Public Class Percent_
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Percent)

#Region "Static"

        ''' <summary>
        ''' Resolves to Percent_ because the initializer runs in this class's shared constructor.
        ''' </summary>
        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Ties this unit to the Percent quantity type. Percent_Gramm caches the same Type, so the
        ''' base and the derived unit report one quantity.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Percent)
        ''' <summary>
        ''' Fetched once, when the class is initialized. If Prefix.GetInstance returned a Prefix
        ''' that is not a None, the CType would throw InvalidCastException there, and the type would
        ''' fail to initialize.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                ' Returns an empty String rather than Nothing, so String members called on the
                ' name do not throw.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String _
            Implements IPhysicalUnit.UnitSymbol
            Get
                ' Relativehumidity_ also returns an empty symbol, so a lookup by symbol alone
                ' cannot tell these two base units apart.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type _
            Implements IPhysicalUnit.UnitType
            Get
                ' Returns the Type cached at initialization, so no reflection runs on each call.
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
                Return PhysicalQuantities.Percent
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                ' This value is what separates this unit from Relativehumidity_, since both have
                ' empty name and symbol strings.
                Return Units.UnitsEnum.Percent_
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                ' Like most base units here, this one reports None. Any scaling against
                ' Percent_Gramm lives in that class's conversion factors, not in a prefix.
                Return _none
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Proportional unit whose base is Percent_ and whose prefix is None. Shown values are the
    ''' internal value times 1000. Example: 0.0025 internal shows as 2.5 g.
    ''' </summary>
    Public Class Percent_Gramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Percent)

#Region "Static"

        Private Shared ReadOnly _mytype As Type =
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must match the quantity type of Percent_, the unit named in BaseUnit, so that
        ''' conversions stay within one quantity.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Percent)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' Values passed to the conversions below as internal are in the scale of Percent_.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Percent_)

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property UnitName As String _
            Implements IPhysicalUnit.UnitName
            Get
                ' Shares name and symbol with Mass_Gramm. Only UnitsEnum, UnitType and the
                ' quantity type separate the two.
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
                Return PhysicalQuantities.Percent
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum() As UnitsEnum _
            Implements IPhysicalUnit.UnitsEnum
            Get
                ' Mass_Gramm has the same name and symbol, so code must use this value, not the
                ' strings, to pick this unit.
                Return Units.UnitsEnum.Percent_Gramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix() As Prefix _
            Implements IPhysicalUnit.Unitprefix
            Get
                ' Reports None even though the display factor is 1000. Code that reads only the
                ' prefix therefore sees no scaling.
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
            ' Double arithmetic: NaN passes through unchanged, and inputs above about 1.8e305 give
            ' Infinity instead of throwing.
            Return internal * 1000.0
        End Function

        ''' <summary>
        ''' The inverse of ConvertInternalToDisplayed. Example: 2.5 g entered is stored as 0.0025
        ''' internal.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Multiplying by 0.001 instead of dividing by 1000 can differ in the last binary digit
            ' from the exact quotient.
            Return displayed * 0.001
        End Function

        ''' <summary>
        ''' Returns the same value as the multiplier in ConvertInternalToDisplayed. Keep the two
        ''' equal.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' 0.001 is the multiplier ConvertDisplayedToInternal uses. Keep the two equal, and
                ' keep this value the reciprocal of FactorFromDisplayedToInternal.
                Return 0.001
            End Get
        End Property

#End Region

    End Class
End Namespace
