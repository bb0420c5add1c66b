Namespace PhysicalQuantities.Units


    ''' <summary>
    ''' Microseconds as a proportional unit derived from Time_Sekunden: internal values are seconds,
    ''' displayed values are microseconds, and the two are converted by the factor 1000^2.
    ''' </summary>
    Public Class Time_Mikrosekunden : Inherits DerivedUnitProportional : Implements IPhysicalUnit(Of Time)
        ''' <summary>
        ''' DeclaringType resolves to this class because the initializer runs in its shared
        ''' constructor.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Time)
        ''' <summary>
        ''' The Mikro prefix instance returned by Unitprefix; the conversion factors below are
        ''' written out as literals rather than read from it.
        ''' </summary>
        Private Shared _mikro As Mikro = Prefix.GetInstance(Prefixes.Mikro)
        ''' <summary>
        ''' Names seconds as the unit in which internal values are held.
        ''' </summary>
        Private Shared _baseunittype As Type = GetType(Time_Sekunden)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Mikrosekunden"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "µs"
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
                Return PhysicalQuantities.Time
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Identifies the unit among UnitsEnum values; each time class returns its own
                ' member.
                Return Units.UnitsEnum.Time_Mikrosekunden
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _mikro
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                ' Returns the Type of Time_Sekunden, not an instance of it.
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Seconds to microseconds: 1000 ^ 2 is a Double (VB's ^ always yields Double) equal to
            ' 10^6, so 0.0025 s displays as 2500 µs.
            Return internal * 1000 ^ 2
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Microseconds to seconds by 10^-6: 2500 µs becomes 0.0025 s, possibly with
            ' floating-point rounding, since 10^-6 has no exact binary form.
            Return displayed * 1000 ^ -2
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Evaluates to 1,000,000, the same number ConvertInternalToDisplayed multiplies
                ' by.
                Return 1000 ^ 2
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Evaluates to 0.000001, the same number ConvertDisplayedToInternal multiplies by.
                Return 1000 ^ -2
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Milliseconds derived from Time_Sekunden, structured like the microsecond class but with the
    ''' factor 1000^1.
    ''' </summary>
    Public Class Time_Millisekunden : Inherits DerivedUnitProportional : Implements IPhysicalUnit(Of Time)
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Time)
        ''' <summary>
        ''' Milli prefix instance returned by Unitprefix; it is not used in the arithmetic.
        ''' </summary>
        Private Shared _milli As Milli = Prefix.GetInstance(Prefixes.Milli)
        Private Shared _baseunittype As Type = GetType(Time_Sekunden)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Millisekunden"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "ms"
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
                Return PhysicalQuantities.Time
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Time_Millisekunden
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _milli
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Seconds to milliseconds: 1.5 s displays as 1500 ms.
            Return internal * 1000 ^ 1
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Milliseconds to seconds: 250 ms becomes 0.25 s.
            Return displayed * 1000 ^ -1
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Evaluates to 1000, the factor ConvertInternalToDisplayed applies.
                Return 1000 ^ 1
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                ' Evaluates to 0.001, the factor ConvertDisplayedToInternal applies.
                Return 1000 ^ -1
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Seconds, the base unit of Time that both derived time units name in BaseUnit; as a BaseUnit
    ''' it has no conversion and reports IsBaseUnit True.
    ''' </summary>
    Public Class Time_Sekunden : Inherits BaseUnit : Implements IPhysicalUnit(Of Time)

        ''' <summary>
        ''' DeclaringType resolves to Time_Sekunden, which UnitType returns.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Time)
        ''' <summary>
        ''' Seconds carry no prefix, unlike the Mikro and Milli units above.
        ''' </summary>
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Sekunden"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "s"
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
                ' All three time classes report PhysicalQuantities.Time and the Time type, which
                ' groups them under one quantity.
                Return PhysicalQuantities.Time
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Time_Sekunden
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property
    End Class

End Namespace
