Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Metric prefix with its name, symbol and power of ten. GetInstance hands out one shared
    ''' instance per kind, but the subclasses still have public default constructors. Compare
    ''' prefixes by Index rather than by reference.
    ''' </summary>
    Public MustInherit Class Prefix

        ''' <summary>
        ''' Empty body, so constructing a prefix allocates an object and does nothing else. Being
        ''' Protected, it is reachable only from subclasses. None of the subclasses here declares a
        ''' constructor, so each gets an implicit one that chains to this one.
        ''' </summary>
        Protected Sub New()
        End Sub

        'instances
        Private Shared _none As New None()
        ''' <summary>
        ''' Prefixes hold no state, so one instance per kind serves every caller. All of them are
        ''' created when Prefix's shared fields are initialized.
        ''' </summary>
        Private Shared _deka As New Deka()
        ''' <summary>
        ''' Shared initializers run top to bottom when Prefix is first used, so _none is built first
        ''' and _dezi last. No subclass reads these fields while it is being built, so this order
        ''' does not change any result.
        ''' </summary>
        Private Shared _hekto As New Hekto()
        Private Shared _kilo As New Kilo()
        Private Shared _mega As New Mega()
        Private Shared _giga As New Giga()
        ''' <summary>
        ''' The factor 10^12 is far beyond Integer's maximum of 2,147,483,647. DigitShift itself
        ''' stays a small Integer, but code that turns it into a factor needs Long or Double from
        ''' Tera upward.
        ''' </summary>
        Private Shared _tera As New Tera()
        Private Shared _peta As New Peta()
        ''' <summary>
        ''' Ends the positive group. Reading None, then Deka to Exa, gives shifts 0, 1, 2, 3, 6, 9,
        ''' 12, 15, 18.
        ''' </summary>
        Private Shared _exa As New Exa()

        ''' <summary>
        ''' Prefixes below one; their DigitShift is negative.
        ''' </summary>
        Private Shared _atto As New Atto()
        ''' <summary>
        ''' The negative group is also listed by rising shift: −18, −15, −12, −9, −6, −3, −2, −1.
        ''' </summary>
        Private Shared _femto As New Femto()
        Private Shared _piko As New Piko()
        Private Shared _nano As New Nano()
        Private Shared _mikro As New Mikro()
        ''' <summary>
        ''' Counterpart of Kilo: shifts 3 and −3 sum to 0, so applying both returns the original
        ''' value, as in 1 × 10^3 × 10^-3 = 1.
        ''' </summary>
        Private Shared _milli As New Milli()
        Private Shared _zenti As New Zenti()
        ''' <summary>
        ''' Dezi (−1) and Deka (1) are the smallest non-zero shifts in either direction.
        ''' </summary>
        Private Shared _dezi As New Dezi()

        ''' <summary>
        ''' Factory of prefixes from an index enum
        ''' </summary>
        ''' <param name="index">Index identifying a prefix type</param>
        ''' <returns>See above</returns>
        Public Shared Function GetInstance(index As Prefixes) As Prefix
            ' Each Prefixes value needs a case here. A value without one, including an integer
            ' cast to Prefixes, throws NotImplementedException. GetInstance(p.Index) returns the
            ' shared instance of p's kind.
            Select Case index
                ' Prefixes.None still yields an object, not Nothing, so callers can read
                ' DigitShift and Symbol without a null check.
                Case Prefixes.None
                    Return _none
                Case Prefixes.Deka
                    Return _deka
                Case Prefixes.Hekto
                    Return _hekto
                ' Example: GetInstance(Prefixes.Kilo) returns _kilo, whose Symbol is "k" and
                ' DigitShift is 3. A second call returns that same object.
                Case Prefixes.Kilo
                    Return _kilo
                Case Prefixes.Mega
                    Return _mega
                Case Prefixes.Giga
                    Return _giga
                Case Prefixes.Tera
                    Return _tera
                Case Prefixes.Peta
                    Return _peta
                Case Prefixes.Exa
                    Return _exa

                ' The negative-shift prefixes start here. Each enum value matches exactly one
                ' Case, so reordering the clauses would not change any result.
                Case Prefixes.Atto
                    Return _atto
                Case Prefixes.Femto
                    Return _femto
                Case Prefixes.Piko
                    Return _piko
                Case Prefixes.Nano
                    Return _nano
                Case Prefixes.Mikro
                    Return _mikro
                Case Prefixes.Milli
                    Return _milli
                Case Prefixes.Zenti
                    Return _zenti
                Case Prefixes.Dezi
                    Return _dezi
                Case Else
                    Throw New NotImplementedException()
            End Select
        End Function

        ''' <summary>
        ''' Power of ten the prefix stands for: base value = value × 10^DigitShift. Example: 5 km is
        ''' 5 × 10^3 = 5000 m, and 2 mm is 2 × 10^-3 = 0.002 m. Values run from -18 to 18, in steps
        ''' of one up to ±3 and of three beyond.
        ''' </summary>
        Public MustOverride ReadOnly Property DigitShift As Integer

        ''' <summary>
        ''' Display name, spelled as given. None returns "None" while its Symbol is empty.
        ''' </summary>
        Public MustOverride ReadOnly Property Name As String

        ''' <summary>
        ''' Text written before a unit symbol. It is not always one character: Deka returns "da".
        ''' </summary>
        Public MustOverride ReadOnly Property Symbol As String

        ''' <summary>
        ''' Must name the case in GetInstance that returns this class's shared instance, so Index
        ''' and GetInstance stay inverse.
        ''' </summary>
        Public MustOverride ReadOnly Property Index As Prefixes

    End Class

    ''' <summary>
    ''' Identity prefix: factor 10^0 = 1 and no symbol text.
    ''' </summary>
    Public Class None

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' The factor is 10^0 = 1, so a value of 42 with this prefix is still 42 in base
                ' units.
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "None"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' No characters, so nothing is placed before the unit symbol.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                ' GetInstance(Prefixes.None) returns _none, so Index and GetInstance round-trip
                ' for this class too.
                Return Prefixes.None
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Shift 1 with a two-letter symbol.
    ''' </summary>
    Public Class Deka

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 3 in deka = 3 × 10^1 = 30 in base units.
                Return 1
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Deka"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' Starts with "d", which is Dezi's entire symbol, so the two symbols share their
                ' first character.
                Return "da"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Deka
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hekto, Deka, Zenti and Dezi are the prefixes whose shift is not a multiple of three.
    ''' </summary>
    Public Class Hekto

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 4 in hekto = 4 × 10^2 = 400 in base units.
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Hekto"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "h"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Hekto
            End Get
        End Property

    End Class

    Public Class Kilo

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                Return 3
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Kilo"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' Lower-case "k", while every prefix from Mega upward uses an upper-case letter.
                Return "k"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Kilo
            End Get
        End Property

    End Class

    Public Class Mega

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 1.2 in mega = 1.2 × 10^6 = 1,200,000 in base units.
                Return 6
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Mega"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' Differs from Milli's "m" only in case, so a symbol comparison that ignores case
                ' would treat Mega and Milli as the same prefix.
                Return "M"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Mega
            End Get
        End Property

    End Class

    Public Class Giga

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 10^9 is the largest factor among these prefixes that still fits in an Integer.
                Return 9
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Giga"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "G"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Giga
            End Get
        End Property

    End Class

    Public Class Tera

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 7 in tera = 7 × 10^12 = 7,000,000,000,000 in base units.
                Return 12
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Tera"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "T"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Tera
            End Get
        End Property

    End Class

    Public Class Peta
        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 2 in peta = 2 × 10^15 = 2,000,000,000,000,000 in base units.
                Return 15
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Peta"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "P"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Peta
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Largest shift. 10^18 still fits in a Long (maximum about 9.22 × 10^18); a shift of 19 would
    ''' not.
    ''' </summary>
    Public Class Exa

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                Return 18
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Exa"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "E"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Exa
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Smallest shift. Every positive shift from Deka to Exa has a negative counterpart of equal
    ''' size, Dezi to Atto.
    ''' </summary>
    Public Class Atto

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' Negative powers of ten have no exact binary floating-point form, so a Double
                ' factor built from −18 is close to 10^-18 but not equal to it.
                Return -18
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Atto"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "a"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Atto
            End Get
        End Property

    End Class

    Public Class Femto

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 500 in femto = 500 × 10^-15 = 5 × 10^-13 in base units.
                Return -15
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Femto"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "f"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Femto
            End Get
        End Property

    End Class

    Public Class Piko

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 3 in piko = 3 × 10^-12 in base units. Every neighbouring pair from Atto to Milli
                ' is three steps apart, like Piko and Femto.
                Return -12
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Piko"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "p"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Piko
            End Get
        End Property

    End Class

    Public Class Nano

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 250 in nano = 250 × 10^-9 = 2.5 × 10^-7 in base units.
                Return -9
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Nano"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "n"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Nano
            End Get
        End Property

    End Class

    Public Class Mikro

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 40 in mikro = 40 × 10^-6 = 4 × 10^-5 in base units.
                Return -6
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Mikro"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' A non-ASCII character. Text holding it needs an encoding that can represent it,
                ' and an ordinal comparison will not match a different character that only looks
                ' the same.
                Return "µ"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Mikro
            End Get
        End Property

    End Class

    Public Class Milli

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 750 in milli = 750 × 10^-3 = 0.75 in base units.
                Return -3
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Milli"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' Lower-case; compare Mega's upper-case "M".
                Return "m"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Milli
            End Get
        End Property

    End Class

    Public Class Zenti

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 150 in zenti = 150 × 10^-2 = 1.5 in base units.
                Return -2
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Zenti"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                ' "c" is not taken from the Name "Zenti", so neither property can be derived from
                ' the other.
                Return "c"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                Return Prefixes.Zenti
            End Get
        End Property

    End Class

    Public Class Dezi

        Inherits Prefix

        Public Overrides ReadOnly Property DigitShift As Integer
            Get
                ' 25 in dezi = 25 × 10^-1 = 2.5 in base units.
                Return -1
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Dezi"
            End Get
        End Property

        Public Overrides ReadOnly Property Symbol As String
            Get
                Return "d"
            End Get
        End Property

        Public Overrides ReadOnly Property Index As Prefixes
            Get
                ' GetInstance(Prefixes.Dezi) returns _dezi, the last field declared in Prefix.
                Return Prefixes.Dezi
            End Get
        End Property

    End Class

End Namespace
