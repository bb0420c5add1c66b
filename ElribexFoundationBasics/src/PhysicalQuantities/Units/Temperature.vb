Namespace PhysicalQuantities.Units


    ''' <summary>
    '''   Celsius ist zwar eigentlich eine Basis-Einheit, muß aber als
    '''   abgeleitete Einheit deklariert werden, um die Verschiebung von 273,15 mit zu berücksichtigen.
    '''   In den meisten Fällen würde der gleiche Errechnungsfaktor zu Kelvin genügen, die Verschiebung 
    '''   ist aber für Einheiten etwa durch Pumpstromrechnungen wichtig. Offiziell ist die abgeleitete Einheit in Deutschland
    '''   als "Grad Celsius" definiert.
    ''' </summary>
    Public Class Temperature_C : Inherits DerivedUnitShifted : Implements IPhysicalUnit(Of Temperature)

        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Temperature)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)
        Private Shared _baseunittype As Type = GetType(Temperature_K)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Grad Celsius"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "°C"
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
                Return PhysicalQuantities.Temperature
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Temperature_C
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property


        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        ''' <summary>
        ''' [abgeleitet] Konvertiert einen Wert von der internen in die 
        ''' anzuzeigende Einheit. Standardmäßig wird eine lineare Konvertierung durchgeführt
        ''' </summary>
        ''' <param name="internal">Wert, der (in der internen Einheit) konvertiert werden soll</param>
        ''' <returns>angezeigter Wert in der definierten Einheit</returns>
        Public Overrides Function ConvertInternalToDisplayed(ByVal [internal] As Double) As Double
            Return [internal] - Shift
        End Function

        ''' <summary>
        ''' [abgeleitet] Konvertiert einen Wert von der angezeigten in die 
        ''' interne Einheit. Standardmäßig wird eine lineare Konvertierung durchgeführt
        ''' </summary>
        ''' <param name="displayed">Wert, der (in der intern anzuzeigenden) konvertiert werden soll</param>
        ''' <returns>Wert in der internen Einheit</returns>
        Public Overrides Function ConvertDisplayedToInternal(ByVal displayed As Double) As Double
            Return displayed + Shift
        End Function


        Public Overrides ReadOnly Property Shift() As Double
            Get
                Return 273.15
            End Get
        End Property

    End Class

    ''' <summary>
    '''   Kelvin ist (zumindest in Deutschland) die offizielle SI-Basiseinheit.
    ''' </summary>
    Public Class Temperature_K : Inherits BaseUnit : Implements IPhysicalUnit(Of Temperature)

        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod.DeclaringType
        Private Shared _pqtype As Type = GetType(Temperature)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Kelvin"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "K"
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
                Return PhysicalQuantities.Temperature
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Temperature_K
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

End Namespace
