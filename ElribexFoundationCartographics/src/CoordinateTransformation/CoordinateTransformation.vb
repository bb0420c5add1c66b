Imports System.Math


Namespace CoordinateTransformation

    ''' <summary>
    ''' Values are implicit, so ED50 is 0, WGS84 1 and ETRS89 2; reordering members changes those
    ''' numbers.
    ''' </summary>
    Public Enum GeoDatum
        ED50
        WGS84
        ETRS89
    End Enum

    Public Enum UTMBandNorth
        P
        Q
        R
        S
        T
        U
        V
        W
    End Enum

    Public Enum UTMBandSouth
        F
        G
        H
        J
        K
        L
        M
        N
    End Enum

    Public Enum UTMSquareLetter
        Relativ
        A
        B
        C
        D
        E
        F
        G
        H
        J
        K
        L
        M
        N
        P
        Q
        R
        S
        T
        U
        V
        W
        X
        Y
        Z
    End Enum


    ''' <summary>
    ''' REL sits at 99, apart from the sequential codes 0 to 3.
    ''' </summary>
    Public Enum GeoProjection
        GEO = 0
        UTM = 1
        GKK3 = 2
        GKK6 = 3
        REL = 99
    End Enum

End Namespace
