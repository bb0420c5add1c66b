Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Prefixes

Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Quadratmeter (m²), the base unit of Area
    ''' </summary>
    Public Class Area_Quadratmeter
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Area)

        ''' <summary>
        ''' Shared ReadOnly fields are set once, when the class is first used, and every instance
        ''' reads the same values. The initializer runs as part of this class's shared constructor,
        ''' so GetCurrentMethod().DeclaringType is Area_Quadratmeter itself. UnitType then hands out
        ''' that Type without calling GetType on each read. The same line in every other unit class
        ''' yields that class's own type.
        ''' </summary>
        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Links the unit to its quantity class. Both Area units in this file store the same Type,
        ''' so a caller can see through PhysicalQuantityType that km² and m² measure one quantity.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Area)
        ''' <summary>
        ''' Prefix.GetInstance is typed to return Prefix, and Option Strict On forbids the implicit
        ''' narrowing, hence the CType. If the returned object were not a None, the cast would throw
        ''' inside the type initializer. The class would then fail with TypeInitializationException
        ''' on every later use, not just once.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        ''' <summary>
        ''' UnitName is a fixed literal per class and does not depend on instance state, so two
        ''' instances of the same unit always report equal names.
        ''' </summary>
        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Quadratmeter"
            End Get
        End Property

        ''' <summary>
        ''' The symbol holds the superscript character ², not the digit 2, so code that parses,
        ''' matches or prints unit symbols has to handle non-ASCII text.
        ''' </summary>
        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "m²"
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached Type from _mytype. The class is not sealed, so an instance of a
        ''' subclass would still report Area_Quadratmeter here rather than its own GetType().
        ''' </summary>
        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        ''' <summary>
        ''' Returns GetType(Area) cached in _pqtype. It describes the quantity, not the unit, and is
        ''' the same for m² and km².
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        ''' <summary>
        ''' Quantity classes use this enum to decide whether a unit may convert their value. The
        ''' Value(u) accessors of the sound power class look up the unit for u and throw
        ''' NotImplementedException unless its PhysicalQuantitiesEnum equals their own quantity.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Area
            End Get
        End Property

        ''' <summary>
        ''' The Value(u) accessors shown for sound power compare a requested UnitsEnum with their
        ''' base unit's UnitsEnum and, on a match, return the stored number unchanged. A base unit's
        ''' member here therefore has to differ from every derived unit's member, or a derived unit
        ''' would be read back without conversion.
        ''' </summary>
        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Area_Quadratmeter
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached instance from _none, so GetInstance runs only once per class, in the
        ''' shared initializer, however often the prefix is read.
        ''' </summary>
        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Quadratkilometer (km²), against the Area_Quadratmeter base
    ''' </summary>
    Public Class Area_Quadratkilometer
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Area)

        ''' <summary>
        ''' Same statement as in the base unit, but here DeclaringType resolves to
        ''' Area_Quadratkilometer, so the line can be copied into a new unit class without edits.
        ''' </summary>
        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Area)
        ''' <summary>
        ''' The Kilo prefix matches the k in km², yet the conversion functions below use 1e6, not
        ''' 1e3, because the square applies to the prefixed metre: 1 km² = (1000 m)² = 1,000,000 m².
        ''' None of the conversions read _kilo; their factors are literals.
        ''' </summary>
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        ''' <summary>
        ''' The base unit is kept as a Type, not an instance, so taking GetType here neither creates
        ''' an Area_Quadratmeter nor runs its shared initializer.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Area_Quadratmeter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Quadratkilometer"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "km²"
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

        ''' <summary>
        ''' Both Area units report PhysicalQuantities.Area, so the same-quantity check in a Value(u)
        ''' accessor would accept either of them for an Area value.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Area
            End Get
        End Property

        ''' <summary>
        ''' This is a different member from Area_Quadratmeter's, and that difference sends requests
        ''' for km² past the base-unit shortcut and into ConvertInternalToDisplayed in Value(u)
        ''' accessors.
        ''' </summary>
        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Area_Quadratkilometer
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _kilo
            End Get
        End Property

        ''' <summary>
        ''' Overrides the inherited BaseUnit with a Type. It names the unit whose numbers
        ''' ConvertDisplayedToInternal produces, here square metres.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        ''' <summary>
        ''' Displayed means a number in this unit, and internal means a number in the base unit,
        ''' which is what quantity objects keep as their stored value. Example: 3,500,000 m² ×
        ''' 0.000001 = 3.5 km².
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            Return internal * 0.000001
        End Function

        ''' <summary>
        ''' Example: 0.75 km² × 1,000,000 = 750,000 m². A setter of the Value(u) form shown for
        ''' sound power calls this direction to turn a number given in the unit into the stored
        ''' base-unit number.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            Return displayed * 1000000.0
        End Function

        ''' <summary>
        ''' The value equals the multiplier of ConvertInternalToDisplayed. The property pair and the
        ''' function pair are separate literals, so changing one pair leaves the other untouched.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.000001
            End Get
        End Property

        ''' <summary>
        ''' Likewise equals the multiplier in ConvertDisplayedToInternal, 1,000,000.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Kilogramm pro Kubikmeter (kg/m³), the base unit of Density
    ''' </summary>
    Public Class Density_KilogrammproKubikmeter
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Density)

        ''' <summary>
        ''' Resolves to Density_KilogrammproKubikmeter through the shared constructor's declaring
        ''' type, giving one Type object that all instances share.
        ''' </summary>
        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Density)
        ''' <summary>
        ''' Unitprefix reports None for this unit although its symbol begins with k. Nothing in this
        ''' file derives a conversion factor from a prefix object, so this affects no number
        ''' computed here.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Kilogramm pro Kubikmeter"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The slash and the superscript ³ are part of one literal. The symbol is not
                ' assembled from separate kilogram and metre symbols.
                Return "kg/m³"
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
                Return PhysicalQuantities.Density
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Density_KilogrammproKubikmeter
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gramm pro Kubikmeter (g/m³), against the Density_KilogrammproKubikmeter base
    ''' </summary>
    Public Class Density_GrammproKubikmeter
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Density)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Density)
        ''' <summary>
        ''' Also None: the factor of 1000 between g/m³ and kg/m³ exists only in the literals of the
        ''' conversion functions below.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' Points back to kg/m³, so internal numbers for this unit are kilograms per cubic metre,
        ''' not grams.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Density_KilogrammproKubikmeter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Gramm pro Kubikmeter"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "g/m³"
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

        ''' <summary>
        ''' Reports the same quantity enum as kg/m³, which lets a Density value pass the
        ''' same-quantity check and be read in g/m³.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Density
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Density_GrammproKubikmeter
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

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 0.042 kg/m³ × 1000 = 42 g/m³. Zero stays zero, negative inputs stay
            ' negative, and there is no range check.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 250 g/m³ × 0.001 = 0.25 kg/m³. The literal 0.001 has no exact binary form,
            ' so multiplying by it can differ in the last binary digit from dividing by 1000. A
            ' round trip through both functions therefore need not return the input bit for bit.
            Return displayed * 0.001
        End Function

        ''' <summary>
        ''' Equals the 1000 used by ConvertInternalToDisplayed, kept as its own literal like the
        ''' factor properties of the other units.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.001
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Radiant (rad), the base unit of Direction
    ''' </summary>
    Public Class Direction_radiant
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Direction)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Direction_Degree names this class in its _baseunittype, so every degree conversion in
        ''' this file starts from and ends in radians.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Direction)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Radiant"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "rad"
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
                Return PhysicalQuantities.Direction
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Direction_radiant
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Degree (°), against the Direction_radiant base
    ''' </summary>
    Public Class Direction_Degree
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Direction)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Direction)
        ''' <summary>
        ''' No prefix object is attached. The factor 180/π appears only in the conversion code
        ''' below, not in any prefix.
        ''' </summary>
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' Internal numbers for this unit are radians, the value a Direction quantity keeps in
        ''' storage.
        ''' </summary>
        Private Shared ReadOnly _baseunittype As Type = GetType(Direction_radiant)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Degree"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The symbol is the single non-ASCII degree sign, with no letters.
                Return "°"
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

        ''' <summary>
        ''' Reports Direction, the same as the radian unit, so degree requests pass the
        ''' same-quantity check and reach the conversions below.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Direction
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Direction_Degree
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

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Evaluated left to right as (internal × 180) / π. Example: π/2 rad becomes 90°.
            ' Angles are not wrapped: 7 rad gives about 401.07° and −1 rad about −57.30°, so any
            ' reduction into 0–360 is left to the caller.
            Return internal * 180 / Math.PI
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 90° becomes (90 × π) / 180 ≈ 1.5708 rad. Math.PI is π rounded to Double, so
            ' converting 180° to radians and back can end one rounding step away from 180.
            Return displayed * Math.PI / 180
        End Function

        ''' <summary>
        ''' Computed on each read rather than cached. It equals the multiplier of
        ''' ConvertInternalToDisplayed, about 57.2958.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 180 / Math.PI
            End Get
        End Property

        ''' <summary>
        ''' About 0.0174533, the multiplier of ConvertDisplayedToInternal.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return Math.PI / 180
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Joule (J), the base unit of Energy
    ''' </summary>
    Public Class Energy_Joule
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Energy)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Energy_Megajoule, Energy_Kilojoule and Energy_Millijoule all name Energy_Joule as their
        ''' base, so a joule number is the common internal form for every Energy unit in this file.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Energy)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Joule"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "J"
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
                Return PhysicalQuantities.Energy
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energy_Joule
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Megajoule (MJ), against the Energy_Joule base
    ''' </summary>
    Public Class Energy_Megajoule
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Energy)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Energy)
        ''' <summary>
        ''' Mega is fetched and cast once and matches the M in the symbol. The conversions use the
        ''' literal 1e6 and do not consult this object.
        ''' </summary>
        Private Shared ReadOnly _mega As Mega = CType(Prefix.GetInstance(Prefixes.Mega), Mega)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energy_Joule)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Megajoule"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "MJ"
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
                Return PhysicalQuantities.Energy
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energy_Megajoule
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _mega
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        ''' <summary>
        ''' Example: 4,200,000 J × 0.000001 = 4.2 MJ. Zero maps to zero and the sign is kept.
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            Return internal * 0.000001
        End Function

        ''' <summary>
        ''' Example: 0.5 MJ × 1,000,000 = 500,000 J. Double arithmetic reports no overflow: a
        ''' displayed value above about 1.8e302 yields PositiveInfinity rather than an exception.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            Return displayed * 1000000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.000001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Kilojoule (kJ), against the Energy_Joule base
    ''' </summary>
    Public Class Energy_Kilojoule
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Energy)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Energy)
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energy_Joule)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Kilojoule"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "kJ"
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
                Return PhysicalQuantities.Energy
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energy_Kilojoule
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _kilo
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        ''' <summary>
        ''' Example: 1500 J × 0.001 = 1.5 kJ.
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            Return internal * 0.001
        End Function

        ''' <summary>
        ''' Example: 2.5 kJ × 1000 = 2500 J. With the megajoule and millijoule classes this gives
        ''' factors of 1e6, 1e3 and 1e-3 against the same joule base.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            Return displayed * 1000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Millijoule (mJ), against the Energy_Joule base
    ''' </summary>
    Public Class Energy_Millijoule
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Energy)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Energy)
        Private Shared ReadOnly _milli As Milli = CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energy_Joule)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Millijoule"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "mJ"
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
                Return PhysicalQuantities.Energy
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energy_Millijoule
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
            ' Example: 0.25 J × 1000 = 250 mJ. Here the internal-to-displayed multiplier is above
            ' one, the reverse of the kJ and MJ classes, because a millijoule is smaller than the
            ' base.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 40 mJ × 0.001 = 0.04 J, within Double rounding.
            Return displayed * 0.001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.001
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Joule pro Kilogramm (J/kg), the base unit of EnergyDensity
    ''' </summary>
    Public Class Energydensity_JouleproKilogramm
        Inherits BaseUnit
        Implements IPhysicalUnit(Of EnergyDensity)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' All four energy-density unit classes in this file share this quantity type, and the
        ''' three derived ones point to this class as their base, so internal numbers are J/kg.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(EnergyDensity)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Joule pro Kilogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The symbol is a plain literal, not built from the joule and kilogram classes, so
                ' changing Energy_Joule's symbol would not change it.
                Return "J/kg"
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
                Return PhysicalQuantities.EnergyDensity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energydensity_JouleproKilogramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Megajoule pro Kilogramm (MJ/kg), against the Energydensity_JouleproKilogramm base
    ''' </summary>
    Public Class Energydensity_MegaouleproKilogramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of EnergyDensity)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(EnergyDensity)
        Private Shared ReadOnly _mega As Mega = CType(Prefix.GetInstance(Prefixes.Mega), Mega)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energydensity_JouleproKilogramm)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Megajoule pro Kilogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "MJ/kg"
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
                Return PhysicalQuantities.EnergyDensity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energydensity_MegaouleproKilogramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _mega
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 12,000,000 J/kg × 0.000001 = 12 MJ/kg. Only the energy part is scaled; the
            ' per-kilogram part stays unchanged.
            Return internal * 0.000001
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 0.3 MJ/kg × 1,000,000 = 300,000 J/kg, the number a quantity object would
            ' store.
            Return displayed * 1000000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.000001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Kilojoule pro Kilogramm (kJ/kg), against the Energydensity_JouleproKilogramm base
    ''' </summary>
    Public Class Energydensity_KilojouleproKilogramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of EnergyDensity)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(EnergyDensity)
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energydensity_JouleproKilogramm)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Kilojoule pro Kilogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "kJ/kg"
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
                Return PhysicalQuantities.EnergyDensity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energydensity_KilojouleproKilogramm
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _kilo
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 2500 J/kg × 0.001 = 2.5 kJ/kg.
            Return internal * 0.001
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 4.2 kJ/kg × 1000 = 4200 J/kg.
            Return displayed * 1000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Millijoule pro Kilogramm (mJ/kg), against the Energydensity_JouleproKilogramm base
    ''' </summary>
    Public Class Energydensity_MillijouleproKilogramm
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of EnergyDensity)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(EnergyDensity)
        Private Shared ReadOnly _milli As Milli = CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        Private Shared ReadOnly _baseunittype As Type = GetType(Energydensity_JouleproKilogramm)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Millijoule pro Kilogramm"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "mJ/kg"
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
                Return PhysicalQuantities.EnergyDensity
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Energydensity_MillijouleproKilogramm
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
            ' Example: 0.002 J/kg × 1000 = 2 mJ/kg.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 750 mJ/kg × 0.001 = 0.75 J/kg.
            Return displayed * 0.001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.001
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hertz (Hz), the base unit of Frequency
    ''' </summary>
    Public Class Frequency_Hertz
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Frequency)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Hertz is a base unit. A quantity asked for it by its UnitsEnum returns the stored number
        ''' without calling any conversion function, as in the Value(u) pattern shown for sound
        ''' power.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Frequency)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Hertz"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "Hz"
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
                Return PhysicalQuantities.Frequency
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Frequency_Hertz
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Meter (m), the base unit of Length
    ''' </summary>
    Public Class Length_Meter
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Length)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Length_Kilometer, Length_Millimeter, Length_Mikrometer and Length_Nanometer each name
        ''' Length_Meter in _baseunittype, so internal length numbers are metres.
        ''' </summary>
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        Private Shared ReadOnly _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Meter"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The symbol m is also the first character of the Area symbol m², so a lookup by
                ' symbol needs a whole-string comparison, not prefix matching.
                Return "m"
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
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Meter
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Kilometer (km), against the Length_Meter base
    ''' </summary>
    Public Class Length_Kilometer
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Length)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        Private Shared ReadOnly _kilo As Kilo = CType(Prefix.GetInstance(Prefixes.Kilo), Kilo)
        Private Shared ReadOnly _baseunittype As Type = GetType(Length_Meter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Kilometer"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "km"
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
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Kilometer
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _kilo
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                ' Names Length_Meter, so one internal unit is one metre and the literals below
                ' scale by 1000.
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 1234 m × 0.001 = 1.234 km. The km² class uses 1e-6 with the same Kilo
            ' prefix because area squares the scale, while length uses 1e-3.
            Return internal * 0.001
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 0.8 km × 1000 = 800 m.
            Return displayed * 1000.0
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 0.001
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1000.0
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Millimeter (mm), against the Length_Meter base
    ''' </summary>
    Public Class Length_Millimeter
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Length)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        Private Shared ReadOnly _milli As Milli = CType(Prefix.GetInstance(Prefixes.Milli), Milli)
        Private Shared ReadOnly _baseunittype As Type = GetType(Length_Meter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Millimeter"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "mm"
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
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Millimeter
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
            ' Example: 0.005 m × 1000 = 5 mm.
            Return internal * 1000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 12 mm × 0.001 = 0.012 m, subject to the rounding of 0.001 in Double.
            Return displayed * 0.001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.001
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Mikrometer (µm), against the Length_Meter base
    ''' </summary>
    Public Class Length_Mikrometer
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Length)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        ''' <summary>
        ''' Fetched and cast once and returned by Unitprefix. The conversions below do not read it.
        ''' </summary>
        Private Shared ReadOnly _mikro As Mikro = CType(Prefix.GetInstance(Prefixes.Mikro), Mikro)
        Private Shared ReadOnly _baseunittype As Type = GetType(Length_Meter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Mikrometer"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The symbol begins with a non-ASCII µ character, so any text compared with it
                ' must use the identical code point.
                Return "µm"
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
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Mikrometer
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _mikro
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 0.000003 m × 1,000,000 ≈ 3 µm. The number 0.000003 has no exact binary
            ' form, so the result may show a tiny rounding residue.
            Return internal * 1000000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: 25 µm × 0.000001 = 0.000025 m.
            Return displayed * 0.000001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 1000000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.000001
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Nanometer (nm), against the Length_Meter base
    ''' </summary>
    Public Class Length_Nanometer
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Length)

        Private Shared ReadOnly _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        Private Shared ReadOnly _pqtype As Type = GetType(Length)
        Private Shared ReadOnly _nano As Nano = CType(Prefix.GetInstance(Prefixes.Nano), Nano)
        Private Shared ReadOnly _baseunittype As Type = GetType(Length_Meter)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Nanometer"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "nm"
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
                Return PhysicalQuantities.Length
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Length_Nanometer
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _nano
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Example: 0.00000055 m × 1e9 ≈ 550 nm. This is the largest multiplier among the
            ' length units here, so it is the first to reach PositiveInfinity, for internal values
            ' above about 1.8e299.
            Return internal * 1000000000.0
        End Function

        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' The literal 0.000000001 is 1e-9. Example: 550 nm × 1e-9 = 5.5e-7 m.
            Return displayed * 0.000000001
        End Function

        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                ' Equals the 1e9 multiplier of ConvertInternalToDisplayed, following the same
                ' pairing as the factor properties of the other units.
                Return 1000000000.0
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 0.000000001
            End Get
        End Property

    End Class

End Namespace
