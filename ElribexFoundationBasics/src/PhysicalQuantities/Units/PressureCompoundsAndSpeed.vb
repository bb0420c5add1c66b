Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Meters per second as a base unit of Velocity, with no prefix and no conversion; every
    ''' property returns a fixed value or a Type cached in a shared field.
    ''' </summary>
    Public Class Velocity_MeterproSekunde : Inherits BaseUnit : Implements IPhysicalUnit(Of Velocity)
        ''' <summary>
        ''' Inside a shared field initializer GetCurrentMethod is the type's shared constructor, so
        ''' DeclaringType is this class; UnitType returns it.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Velocity)
        ''' <summary>
        ''' Looked up once per class; Unitprefix returns this same instance on every call.
        ''' </summary>
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Meter pro Sekunde"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "m/s"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Must agree with _pqtype, since both describe the quantity this unit measures.
                Return PhysicalQuantities.Velocity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Identifies this unit class among UnitsEnum values, the type
                ' PresentationSettingsBase stores as ActiveUnit.
                Return Units.UnitsEnum.Velocity_MeterproSekunde
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Millimeters per hour as a base unit of RainfallRate, built the same way as the velocity
    ''' unit: fixed name and symbol, no prefix, and types cached in shared fields.
    ''' </summary>
    Public Class RainfallRate_MillimeterproStunde : Inherits BaseUnit : Implements IPhysicalUnit(Of RainfallRate)
        ''' <summary>
        ''' Resolves to RainfallRate_MillimeterproStunde for the same reason as in the velocity
        ''' class.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(RainfallRate)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Millimeter pro Stunde"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "mm/h"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.RainfallRate
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.RainfallRate_MeterproSekunde
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                ' Because the class inherits BaseUnit, IsBaseUnit is True and it has no conversion
                ' functions.
                Return _none
            End Get
        End Property
    End Class

End Namespace
