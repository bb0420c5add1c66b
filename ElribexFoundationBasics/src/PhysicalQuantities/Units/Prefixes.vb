' Decimal prefixes whose values are the power of ten they stand for, so Kilo = 3 means a factor of
' 10^3 and Milli = -3 a factor of 10^-3.
Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities.Units

    Public Enum Prefixes
        None = 0
        Deka = 1
        Hekto = 2
        Kilo = 3
        Mega = 6
        Giga = 9
        Tera = 12
        Peta = 15
        Exa = 18
        Atto = -18
        Femto = -15
        Piko = -12
        Nano = -9
        Mikro = -6
        Milli = -3
        Zenti = -2
        Dezi = -1
    End Enum

End Namespace
