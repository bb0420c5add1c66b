' Holds the editor enums for color scale range and step choices, rose angle resolution and angle
' unit.
Namespace Editors

    Public Enum ColorScaleRangeSet

        _0

        _1

        _2

        _3

        _4

        _5

        _6

        _7

        _8

        _9

        _10

    End Enum

    Public Enum ColorScaleRangeStep
        ''' <summary>
        ''' Values run from 0 to 9 in declared order: _0dot1 is 0 and _10dot0 is 9.
        ''' </summary>
        _0dot1

        _0dot2

        _0dot4

        _0dot5

        _1dot0

        _1dot5

        _2dot0

        _4dot0

        _5dot0

        _10dot0

    End Enum


    Public Enum RoseAngleResolution
        ''' <summary>
        ''' _10_Grad is 0 and _0dot2_Grad is 7.
        ''' </summary>
        _10_Grad

        _5_Grad

        _4_Grad

        _3_Grad

        _2_Grad

        _1_Grad
        _0dot5_Grad
        _0dot2_Grad

    End Enum


    Public Enum AngleUnit
        Radians

        Degrees

    End Enum

End Namespace
