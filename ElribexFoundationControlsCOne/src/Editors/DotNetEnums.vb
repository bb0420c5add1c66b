Namespace Editors

''' <summary>
''' Enumerations of the editors that extend the .NET ones by a choice of their own.
''' </summary>
Public Class DotNetEnums

    ''' <summary>
    ''' The values of System.Drawing.Drawing2D.HatchStyle plus NoFill for an area without hatch.
    ''' </summary>
    Public Enum ccHatchStyle
        ''' <summary>
        ''' NoFill is -1, below every hatch value listed here, so it never matches a real hatch.
        ''' HatchEditor checks for it before any cast to HatchStyle.
        ''' </summary>
        NoFill = -1
        ''' <summary>
        ''' From here on, each value equals the HatchStyle member of the same name. This lets
        ''' HatchEditor convert between the two enums with a plain integer cast.
        ''' </summary>
        Horizontal = 0
        Vertical = 1
        ForwardDiagonal = 2
        BackwardDiagonal = 3
        Cross = 4
        DiagonalCross = 5
        Percent05 = 6
        Percent10 = 7
        Percent20 = 8
        Percent25 = 9
        Percent30 = 10
        Percent40 = 11
        Percent50 = 12
        Percent60 = 13
        Percent70 = 14
        Percent75 = 15
        Percent80 = 16
        Percent90 = 17
        LightDownwardDiagonal = 18
        LightUpwardDiagonal = 19
        DarkDownwardDiagonal = 20
        DarkUpwardDiagonal = 21
        WideDownwardDiagonal = 22
        WideUpwardDiagonal = 23
        LightVertical = 24
        LightHorizontal = 25
        NarrowVertical = 26
        NarrowHorizontal = 27
        DarkVertical = 28
        DarkHorizontal = 29
        DashedDownwardDiagonal = 30
        DashedUpwardDiagonal = 31
        DashedHorizontal = 32
        DashedVertical = 33
        SmallConfetti = 34
        LargeConfetti = 35
        ZigZag = 36
        Wave = 37
        DiagonalBrick = 38
        HorizontalBrick = 39
        Weave = 40
        Plaid = 41
        Divot = 42
        DottedGrid = 43
        DottedDiamond = 44
        Shingle = 45
        Trellis = 46
        Sphere = 47
        SmallGrid = 48
        SmallCheckerBoard = 49
        LargeCheckerBoard = 50
        OutlinedDiamond = 51
        ''' <summary>
        ''' SolidDiamond (52) is the highest value. With NoFill and 0 through 52, the enum has 54
        ''' members, and Enum.GetValues returns each of them once.
        ''' </summary>
        SolidDiamond = 52
    End Enum

End Class
End Namespace
