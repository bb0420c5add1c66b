' Describes a unit of measure: the quantity it belongs to (as a type and as a PhysicalQuantities
' value), its own enum value, symbol, name and prefix, and whether it is the base unit.
Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities.Units


    Public Interface IPhysicalUnit
        ReadOnly Property PhysicalQuantityType As Type
        ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
        ReadOnly Property UnitType As Type
        ReadOnly Property UnitsEnum As UnitsEnum
        ReadOnly Property UnitSymbol As String
        ReadOnly Property UnitName As String
        ReadOnly Property Unitprefix As Prefix
        ReadOnly Property IsBaseUnit As Boolean
    End Interface

End Namespace
