' Converts positions between geographic latitude/longitude, earth-centred Cartesian coordinates
' and several plane grids: UTM, 3- and 6-degree Gauss-Krüger strips, a flat "REL" axis and UTMREF
' strings. It also shifts positions between the ED50, WGS84 and ETRS89 datums. A datum shift runs
' geographic to Cartesian, then a seven-parameter transform, then back to geographic, and the
' public datum entry points always put WGS84 on one side, so any other pair is chained through
' WGS84. UTM uses an iterative complex-number transverse Mercator (T_M, T_M_Inv) on radians, while
' Gauss-Krüger uses closed series in degrees (AMG_BLnUTMGK, UTMGKBL) with ellipsoid constants from
' ELLPAR. The public Project* methods take and return degrees and compose these pieces, so most
' conversions pass through geographic coordinates.
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Geometry

Namespace CoordinateTransformation
''' <summary>
''' Every member shown is Shared, so the class is used without creating instances.
''' </summary>
Public Class CoordinateSystems
    Inherits Cartographics

    ''' <summary>
    ''' RHO turns degrees into radians as a divisor (lpe / RHO) and turns radians back into degrees
    ''' as a multiplier; RHOS multiplies radians into arc seconds, the unit of the MV * 3600 strip
    ''' offset it is compared with in AMG_BLnUTMGK.
    ''' </summary>
    Private Const RHO As Double = 57.2957795131
    Private Const RHOS As Double = 206264.806247

    ''' <summary>
    ''' Selects the ellipsoid for the series-based Gauss-Krüger code; ELLPAR maps each value to an
    ''' axis and a flattening. The values start at 1, so a variable left at 0 falls into ELLPAR's
    ''' Case Else and yields all-zero constants.
    ''' </summary>
    Private Enum BezugsEllipsoid As Integer
        WGS84 = 1
        ED50 = 2
        CLARKE = 3
        KRASSOWSKI = 4
        BESSEL = 5
        GRS80 = 6
    End Enum
    ''' <summary>
    ''' Grid type passed to AMG_BLnUTMGK and AMG_UTMGKnBL; it picks the scale factor (0.9996 for
    ''' UTM, 1.0 otherwise) and how the central meridian is derived.
    ''' </summary>
    Private Enum KartenKoordinatenSystem As Integer
        UTM = 0
        GK3 = 1
        GK6 = 2
    End Enum

#Region "Datum"
    ''' <summary>
    ''' WGS84 ellipsoid with all shift parameters zero, so Trafo3D leaves coordinates unchanged for
    ''' this system; Trafo3DGeodetic and Trafo3DInvGeodetic also use its ellipsoid as the WGS84
    ''' side.
    ''' </summary>
    Public Shared Function GetSystemWGS84() As CoordinateSystem
        Dim System As New CoordinateSystem
        System.InitEllipsoid(6378137, 1 / 298.257223563, True)
        System.InitParameter7(0, 0, 0, 0, 0, 0, 0, 0)
        Return System
    End Function

    ''' <summary>
    ''' ED50 on the ellipsoid with axis 6378388 m and flattening 1/297; of the eight parameters only
    ''' the first three are non-zero.
    ''' </summary>
    Public Shared Function GetSystemED50() As CoordinateSystem
        Dim System As New CoordinateSystem
        System.InitEllipsoid(6378388, 1 / 297, True) 'INT
        System.InitParameter7(-87, -98, -121, 0, 0, 0, 0, 0)
        Return System
    End Function

    ''' <summary>
    ''' Uses the same axis and flattening as the GRS80 entry in ELLPAR, with zero shift, so ETRS89
    ''' and WGS84 differ here only in the ellipsoid used to turn Cartesian coordinates back into
    ''' latitude and height.
    ''' </summary>
    Public Shared Function GetSystemETRS89() As CoordinateSystem
        Dim System As New CoordinateSystem
        System.InitEllipsoid(6378137, 1 / 298.257222101, True)
        System.InitParameter7(0, 0, 0, 0, 0, 0, 0, 0)
        Return System
    End Function
#End Region

#Region "helper"
    Private Shared Function Deg2Rad(ByVal value As Double) As Double
        Return (value * Math.PI / 180.0)
    End Function

    Private Shared Function Rad2Deg(ByVal value As Double) As Double
        Return (value * 180.0 / Math.PI)
    End Function

    ''' <summary>
    ''' Inverse hyperbolic tangent through a logarithm; a must lie strictly between -1 and 1. At a =
    ''' 1 the quotient and the result are +Infinity, and for |a| &gt; 1 the logarithm of a negative
    ''' number gives NaN.
    ''' </summary>
    Private Shared Function ArTanh(ByVal a As Double) As Double
        Return 0.5 * Math.Log((1.0 + a) / (1.0 - a))
    End Function
#End Region

#Region "3D"
    ''' <summary>
    ''' Prime-vertical radius N = a / sqrt(1 - e2 * sin^2 b) for b in radians; at the equator it
    ''' equals a exactly and it grows towards the poles.
    ''' </summary>
    Private Shared Function GetN(ByVal Ellipsoid As Ellipsoid, ByVal b As Double) As Double
        Return (Ellipsoid.a / (Math.Sqrt(1 - Ellipsoid.e2 * (Math.Sin(b) ^ 2))))
    End Function

    ''' <summary>
    ''' Isometric latitude q(b) = artanh(sin b) - e * artanh(e * sin b) for b in radians; q(0) = 0,
    ''' and q grows without bound towards the poles where sin b reaches 1. GetBq inverts it.
    ''' </summary>
    Private Shared Function GetQ(ByVal Ellipsoid As Ellipsoid, ByVal b As Double) As Double
        Return (ArTanh((Math.Sin(b))) - (Ellipsoid.e * ArTanh((Ellipsoid.e * Math.Sin(b)))))
    End Function

    ''' <summary>
    ''' Inverts GetQ by fixed-point iteration. Starting from b = q, it repeats b = asin(tanh(q + e *
    ''' artanh(e * sin b))) until one step changes b by at most 1e-13 radians. For q = 0 the first
    ''' step gives 0 and the loop ends at once. There is no iteration limit, so termination rests on
    ''' the step shrinking.
    ''' </summary>
    Private Shared Function GetBq(ByVal Ellipsoid As Ellipsoid, ByVal q As Double) As Double
        Dim tqi As Double
        Dim res, dq As Double
        tqi = q
        Do
            res = Math.Asin(Math.Tanh(q + Ellipsoid.e * ArTanh(Ellipsoid.e * Math.Sin(tqi))))
            dq = tqi - res
            tqi = res
        Loop Until Math.Abs(dq) <= 10 ^ -13
        Return tqi
    End Function

    ''' <summary>
    ''' Direction angle of the vector (dx, dy) measured from the dx axis, returned in [0, 2π); it
    ''' matches Atan2(dy, dx) with 2π added when that is negative. Example: (-1, -1) gives π/2 - π/4
    ''' + π = 5π/4. For dy = 0 it returns 0 when dx &gt; 0 and π otherwise, the zero vector
    ''' included.
    ''' </summary>
    Private Shared Function RiWi(ByVal dx As Double, ByVal dy As Double) As Double
        Dim w As Double
        If dy <> 0 Then
            w = (Math.PI / 2) - Math.Atan(dx / dy)
        Else
            If dx > 0 Then
                w = 0
            Else
                w = Math.PI

            End If
        End If
        If dy < 0 Then
            w = w + Math.PI
        End If
        Return w
    End Function
#End Region

#Region "T_M"
    ''' <summary>
    ''' Adds the first counter terms of an e²-power series to EE and DD without clearing them, so
    ''' callers must pass zero. Term k has weight fak2 = product over j ≤ k of (2j-1)(2j+1)/(2j)^2 *
    ''' e^2, which goes into DD and also multiplies the polynomial sum over i ≤ k of fak3_i *
    ''' w^(2(i-1)), with fak3 = 1, 2/3, 8/15 and so on; that product goes into EE. Example: counter
    ''' = 2 adds 0.75e² (k = 1) and 0.75 * 0.9375e⁴ * (1 + (2/3)w²) (k = 2) to EE. Every call
    ''' rebuilds all terms from k = 1.
    ''' </summary>
    Private Shared Sub T_M_Sum(ByVal counter As Integer, ByVal e As Double, ByVal w As CartesianClass, ByRef EE As CartesianClass, ByRef DD As Double)
        Dim fak2, fak3 As Double
        Dim Sum As CartesianClass
        Dim SumAn As CartesianClass
        Dim RW As CartesianClass
        fak2 = 1.0
        For k As Integer = 1 To counter Step 1
            fak2 = fak2 * ((2.0 * k - 1) * (2.0 * k + 1) / (2.0 * k) ^ 2 * e ^ 2.0)
            DD = DD + fak2
            fak3 = 1.0
            Sum = New CartesianClass(0, 0)
            For i As Integer = 1 To k Step 1
                SumAn = CartesianClass.RMult(fak3, CartesianClass.Pow(w, 2.0 * (i - 1)))
                Sum = CartesianClass.Add(Sum, SumAn)
                fak3 = fak3 * (2.0 * i / (2.0 * i + 1.0))
            Next
            RW = CartesianClass.RMult(fak2, Sum)
            EE = CartesianClass.Add(EE, RW)
        Next
    End Sub

    ''' <summary>
    ''' Transverse Mercator from latitude and longitude in radians, with the longitude already
    ''' relative to the central meridian, to unscaled Northing (Real part) and Easting (Imag part)
    ''' in the units of the ellipsoid axis. The complex value q + i*lon, with q from GetQ, is mapped
    ''' through tanh and asin to a complex latitude a, and the arc series w = AG(1 + d)a - 0.5 * AG
    ''' * sin(2a) * Summe is evaluated on it. Each pass adds one series term (iwert) and refines b,
    ''' until both parts of w move by less than 1e-7. Height is copied unchanged.
    ''' </summary>
    Public Shared Function T_M(ByVal Ellipsoid As Ellipsoid, ByVal Point As GeodeticPoint) As PlanePoint
        T_M = Nothing
        Dim b, a, w, Summe, SEiF, temp As CartesianClass
        Dim e, d, AG, Breite, Rechts As Double
        Dim iwert As Integer
        SEiF = Nothing

        e = Ellipsoid.e
        ' AG = a(1 - e²) is the constant factor of the arc series below; T_M_Inv divides by the
        ' same value.
        AG = Ellipsoid.a * (1.0 - e ^ 2.0)
        iwert = 1
        d = 1.0
        Rechts = 1.0
        ' Breite holds the isometric latitude q, not the latitude itself; it stays fixed as the
        ' real part added back in every refinement of b.
        Breite = GetQ(Ellipsoid, Point.Lat)
        b = New CartesianClass(Breite, Point.Lon)
        a = CartesianClass.ArcSin(CartesianClass.Tanh(b))
        w = New CartesianClass(0.0, 0.0)
        Do
            d = 0.0
            ' SEiF keeps the previous w for the convergence test. At lat = lon = 0 every quantity
            ' stays zero, so w = (0, 0) equals SEiF and the loop ends after one pass with Northing
            ' = Easting = 0.
            SEiF = New CartesianClass(w.Real, w.Imag)
            Summe = New CartesianClass(0.0, 0.0)
            T_M_Sum(iwert, e, b, Summe, d)
            ' Complex counterpart of the GetBq step: b = tanh(q + i*lon + e * artanh(e * b)).
            ' T_M_Sum above still uses the b from the previous pass, so these two steps must stay
            ' in this order.
            temp = CartesianClass.RMult(e, CartesianClass.ArTanh(CartesianClass.RMult(e, b)))
            temp = CartesianClass.Add(temp, New CartesianClass(Breite, Point.Lon))
            b = CartesianClass.Tanh(temp)
            a = CartesianClass.ArcSin(b)
            temp = CartesianClass.Sin(CartesianClass.RMult(2 * 1, a))
            w = CartesianClass.Subt(CartesianClass.RMult(AG * (1.0 + d), a), CartesianClass.Mult(CartesianClass.RMult(0.5 * AG, temp), Summe))
            iwert = iwert + 1
        Loop Until Math.Abs(SEiF.Real - w.Real) < 10 ^ -7 And Math.Abs(SEiF.Imag - w.Imag) < 10 ^ -7
        T_M = New PlanePoint
        T_M.Northing = w.Real
        T_M.Easting = w.Imag
        T_M.Height = Point.Height
    End Function

    ''' <summary>
    ''' Inverse of T_M. Unscaled Northing and Easting relative to the central meridian go in, and
    ''' latitude and longitude relative to that meridian come out in radians. Starting from
    ''' (Northing, Easting) / AG, each pass divides the target by (1 + DD), adds the sin(2 * bk2) *
    ''' SBxC correction, and maps sin(bk2) through artanh to a complex isometric latitude. GetBq
    ''' turns its real part into latitude, and its imaginary part is the longitude. It stops when
    ''' both change by at most 1e-12 between passes.
    ''' </summary>
    Public Shared Function T_M_Inv(ByVal Ellipsoid As Ellipsoid, ByVal Point As PlanePoint) As GeodeticPoint
        T_M_Inv = Nothing
        Dim bk2, bk, b, SBxC, temp As CartesianClass
        Dim e, DD, AG, Rechts, Hoch, LastBx, LastBy, SBxIf, SByIf As Double
        Dim iwert As Integer

        iwert = 1
        LastBx = 0.0
        LastBy = 0.0
        e = Ellipsoid.e
        AG = Ellipsoid.a * (1.0 - e ^ 2)
        ' bk2 starts as the scaled plane position and is overwritten in place each pass; bk is
        ' always its sine.
        bk2 = New CartesianClass(Point.Northing / AG, Point.Easting / AG)
        bk = CartesianClass.Sin(bk2)
        Do
            SBxIf = LastBx
            SByIf = LastBy
            DD = 0.0
            SBxC = New CartesianClass(0.0, 0.0)
            T_M_Sum(iwert, e, bk, SBxC, DD)
            temp = CartesianClass.Sin(CartesianClass.RMult(2 * 1, bk2))
            ' The real and imaginary parts of the complex product temp * SBxC are written out by
            ' hand, so the Real and Imag fields of bk2 are updated directly instead of building a
            ' new value.
            bk2.Real = (Point.Northing / AG) / (1.0 + DD) + 0.5 * (temp.Real * SBxC.Real - temp.Imag * SBxC.Imag) / (1.0 + DD)
            bk2.Imag = (Point.Easting / AG) / (1.0 + DD) + 0.5 * (temp.Real * SBxC.Imag + temp.Imag * SBxC.Real) / (1.0 + DD)
            bk = CartesianClass.Sin(bk2)
            temp = CartesianClass.RMult(e, CartesianClass.ArTanh(CartesianClass.RMult(e, bk)))
            b = CartesianClass.ArTanh(bk)
            Rechts = b.Real - temp.Real
            Hoch = b.Imag - temp.Imag
            ' The real part is an isometric latitude, so GetBq is needed to turn it into latitude;
            ' the imaginary part is used as longitude directly.
            LastBx = GetBq(Ellipsoid, Rechts)
            LastBy = Hoch
            iwert = iwert + 1
        Loop While Math.Abs(SBxIf - LastBx) > 10 ^ -12 Or Math.Abs(SByIf - LastBy) > 10 ^ -12
        T_M_Inv = New GeodeticPoint
        T_M_Inv.Lat = LastBx
        T_M_Inv.Lon = LastBy
        T_M_Inv.Height = Point.Height
    End Function

    ''' <summary>
    ''' Accepts latitudes from -80° to 84° inclusive, given in radians; longitude is not checked.
    ''' UTMProject throws for any latitude outside this range.
    ''' </summary>
    Public Shared Function UTMCheckRange(ByVal Point As GeodeticPoint) As Boolean
        UTMCheckRange = False
        If Point.Lat > Deg2Rad(84) Then Exit Function
        If Point.Lat < Deg2Rad(-80) Then Exit Function
        UTMCheckRange = True
    End Function
#End Region

#Region "Coordinates"
    ''' <summary>
    ''' Ellipsoidal to earth-centred Cartesian conversion with Lat and Lon in radians and Height
    ''' above the ellipsoid, using N from GetN. Example: Lat = Lon = Height = 0 gives (a, 0, 0). The
    ''' z term uses N(1 - e2) because the ellipsoid is flattened towards the poles.
    ''' </summary>
    Public Shared Function Geodetic2Cartesian(ByVal Ellipsoid As Ellipsoid, ByVal GPoint As GeodeticPoint) As Geometry.ThreeD.Class.Point
        Dim N As Double
        N = GetN(Ellipsoid, GPoint.Lat)
        Geodetic2Cartesian = New Geometry.ThreeD.Class.Point
        With Geodetic2Cartesian
            .x = (N + GPoint.Height) * Math.Cos(GPoint.Lat) * Math.Cos(GPoint.Lon)
            .y = (N + GPoint.Height) * Math.Cos(GPoint.Lat) * Math.Sin(GPoint.Lon)
            .z = (N * (1 - Ellipsoid.e2) + GPoint.Height) * Math.Sin(GPoint.Lat)
        End With
    End Function

    ''' <summary>
    ''' Inverse of Geodetic2Cartesian in closed form. w is the parametric latitude from z * a
    ''' against p * b, and the latitude follows from one corrected direction using e2 and e2_ terms
    ''' cubed in cos w and sin w. A point whose distance from the centre differs from the semi-major
    ''' axis by more than 500 km returns Lat = Lon = Height = 0. RiWi gives angles in [0, 2π), so
    ''' values above π are moved down by 2π.
    ''' </summary>
    Public Shared Function Cartesian2Geodetic(ByVal Ellipsoid As Ellipsoid, ByVal CPoint As Geometry.ThreeD.Class.Point) As GeodeticPoint
        Dim dd, w As Double
        Cartesian2Geodetic = New GeodeticPoint
        Cartesian2Geodetic.Lat = 0
        Cartesian2Geodetic.Lon = 0
        Cartesian2Geodetic.Height = 0
        dd = CPoint.x ^ 2 + CPoint.y ^ 2 + CPoint.z ^ 2
        dd = Math.Sqrt(dd)
        dd = Math.Abs(dd - Ellipsoid.a)
        If dd > 500000 Then
            Exit Function
        End If
        dd = Math.Sqrt(CPoint.x ^ 2 + CPoint.y ^ 2)
        w = RiWi(dd * Ellipsoid.b, CPoint.z * Ellipsoid.a)
        Cartesian2Geodetic.Lat = RiWi(dd - Ellipsoid.e2 * Ellipsoid.a * (Math.Cos(w) ^ 2) * Math.Cos(w), CPoint.z + Ellipsoid.e2_ * Ellipsoid.b * (Math.Sin(w) ^ 2) * Math.Sin(w))
        If Cartesian2Geodetic.Lat > (Math.PI) Then
            Cartesian2Geodetic.Lat -= 2 * Math.PI
        End If
        Cartesian2Geodetic.Lon = RiWi(CPoint.x, CPoint.y)
        If Cartesian2Geodetic.Lon > (Math.PI) Then
            Cartesian2Geodetic.Lon -= 2 * Math.PI
        End If
        ' Near the polar axis (p ≤ 1 mm), p / cos(lat) is badly conditioned, so the height is
        ' taken along the axis as |z| minus the semi-minor axis b.
        If dd > 0.001 Then
            Cartesian2Geodetic.Height = dd / Math.Cos(Cartesian2Geodetic.Lat) - GetN(Ellipsoid, Cartesian2Geodetic.Lat)
        Else
            Cartesian2Geodetic.Height = Math.Abs(CPoint.z) - Ellipsoid.b
        End If
    End Function
#End Region

#Region "datum-transformation"

    ''' <summary>
    ''' Seven-parameter similarity transform on Cartesian coordinates. It first applies an optional
    ''' longitude shift by GreenwichOffset through a geodetic round trip on the system's own
    ''' ellipsoid. It then applies the scale t = 1 + Scale to a small-angle rotation matrix built
    ''' from the negated Omega values, and finally adds the shifts. The result is a new point, and
    ''' the input is only read. With zero rotations and zero scale the result is (x + DeltaX, y +
    ''' DeltaY, z + DeltaZ).
    ''' </summary>
    Public Shared Function Trafo3D(ByVal System As CoordinateSystem, ByVal Point As Geometry.ThreeD.Class.Point) As Geometry.ThreeD.Class.Point
        Dim t, Omega_z, Omega_y, Omega_x, dx, dy, dz, x1, y1, z1 As Double
        Dim PKT As GeodeticPoint
        t = 1 + System.Parameter7.Scale
        Omega_x = -System.Parameter7.OmegaX
        Omega_y = -System.Parameter7.OmegaY
        Omega_z = -System.Parameter7.OmegaZ
        dx = System.Parameter7.DeltaX
        dy = System.Parameter7.DeltaY
        dz = System.Parameter7.DeltaZ
        Trafo3D = New Geometry.ThreeD.Class.Point
        With Trafo3D
            .x = Point.x
            .y = Point.y
            .z = Point.z
        End With
        ' The longitude offset is applied before the rotation and shift; Trafo3DInv removes it
        ' after its own inverse step, so the two stay in mirror order.
        If System.Parameter7.GreenwichOffset <> 0 Then
            PKT = New GeodeticPoint
            PKT = Cartesian2Geodetic(System.Ellipsoid, Trafo3D)
            PKT.Lon += System.Parameter7.GreenwichOffset
            Trafo3D = Geodetic2Cartesian(System.Ellipsoid, PKT)
        End If
        x1 = Trafo3D.x
        y1 = Trafo3D.y
        z1 = Trafo3D.z
        With Trafo3D
            .x = t * (x1 + Omega_z * y1 - Omega_y * z1) + dx
            .y = t * (-Omega_z * x1 + y1 + Omega_x * z1) + dy
            .z = t * (Omega_y * x1 - Omega_x * y1 + z1) + dz
        End With
    End Function

    ''' <summary>
    ''' Inverse of Trafo3D. It subtracts the shifts and divides by the scale, then applies the exact
    ''' inverse of the rotation matrix of Trafo3D, (I - S + ωωᵀ) / (1 + |ω|²), where S is the skew
    ''' matrix of ω = (-OmegaX, -OmegaY, -OmegaZ). Simply flipping the angle signs would not give
    ''' this exact inverse. The GreenwichOffset is removed last.
    ''' </summary>
    Public Shared Function Trafo3DInv(ByVal System As CoordinateSystem, ByVal Point As Geometry.ThreeD.Class.Point) As Geometry.ThreeD.Class.Point
        Dim t, lx, ly, lz, dx, dy, dz, D As Double
        Dim PKT As GeodeticPoint
        t = 1 / (1 + System.Parameter7.Scale)
        lx = t * (Point.x - System.Parameter7.DeltaX)
        ly = t * (Point.y - System.Parameter7.DeltaY)
        lz = t * (Point.z - System.Parameter7.DeltaZ)
        dx = -System.Parameter7.OmegaX
        dy = -System.Parameter7.OmegaY
        dz = -System.Parameter7.OmegaZ
        D = 1 / (1 + dx ^ 2 + dy ^ 2 + dz ^ 2)
        Trafo3DInv = New Geometry.ThreeD.Class.Point
        With Trafo3DInv
            .x = D * ((1 + dx * dx) * lx + (dx * dy - dz) * ly + (dy + dx * dz) * lz)
            .y = D * ((dx * dy + dz) * lx + (1 + dy * dy) * ly + (-dx + dy * dz) * lz)
            .z = D * ((-dy + dx * dz) * lx + (dx + dy * dz) * ly + (1 + dz * dz) * lz)
        End With
        If System.Parameter7.GreenwichOffset <> 0 Then
            PKT = New GeodeticPoint
            PKT = Cartesian2Geodetic(System.Ellipsoid, Trafo3DInv)
            PKT.Lon -= System.Parameter7.GreenwichOffset
            Trafo3DInv = Geodetic2Cartesian(System.Ellipsoid, PKT)
        End If
    End Function

    ''' <summary>
    ''' Maps a point in the given system, in radians, to WGS84 geodetic coordinates. The system's
    ''' ellipsoid builds the Cartesian point and the WGS84 ellipsoid reads it back, so even zero
    ''' shift parameters change the latitude and height when the ellipsoids differ.
    ''' </summary>
    Public Shared Function Trafo3DGeodetic(ByVal System As CoordinateSystem, ByVal Point As GeodeticPoint) As GeodeticPoint
        Dim KPC As Geometry.ThreeD.Class.Point
        Dim SystemWGS As CoordinateSystem
        SystemWGS = GetSystemWGS84()
        KPC = Geodetic2Cartesian(System.Ellipsoid, Point)
        KPC = Trafo3D(System, KPC)
        Trafo3DGeodetic = Cartesian2Geodetic(SystemWGS.Ellipsoid, KPC)
    End Function

    ''' <summary>
    ''' Mirror of Trafo3DGeodetic: WGS84 latitude and longitude are read on the WGS84 ellipsoid,
    ''' passed through the inverse transform, and returned on the system's ellipsoid.
    ''' </summary>
    Public Shared Function Trafo3DInvGeodetic(ByVal System As CoordinateSystem, ByVal Point As GeodeticPoint) As GeodeticPoint
        Dim KPC As Geometry.ThreeD.Class.Point
        Dim SystemWGS As CoordinateSystem
        SystemWGS = GetSystemWGS84()
        KPC = Geodetic2Cartesian(SystemWGS.Ellipsoid, Point)
        KPC = Trafo3DInv(System, KPC)
        Trafo3DInvGeodetic = Cartesian2Geodetic(System.Ellipsoid, KPC)
    End Function

#End Region


#Region "Project"
    ''' <summary>
    ''' Rounds half away from zero: 2.5 gives 3, -2.5 gives -3 and 0 gives 0. NaN throws
    ''' ArgumentException instead of reaching CInt, and CInt still overflows outside the Integer
    ''' range.
    ''' </summary>
    Private Shared Function Round(ByVal a As Double) As Integer
        If Double.IsNaN(a) Then
            Throw New ArgumentException
        End If
        If a > 0 Then
            Round = CInt(Fix(a + 0.5))
        Else
            Round = CInt(Fix(a - 0.5))
        End If
    End Function

    ''' <summary>
    ''' UTM forward projection on the system's ellipsoid, with radians in and metres out. With _Zone
    ''' = 0 the zone comes from the longitude; with 1 to 60 that zone is forced. Easting gets the
    ''' 0.9996 scale and a 500000 offset, while Northing is only scaled, so southern points get
    ''' negative northings.
    ''' </summary>
    Public Shared Function UTMProject(ByVal System As CoordinateSystem, ByVal Point As GeodeticPoint, Optional ByVal _Zone As Short = 0) As PlanePoint
        Debug.Assert(_Zone >= 0 AndAlso _Zone <= 60)
        UTMProject = New PlanePoint
        If Not UTMCheckRange(Point) Then
            Throw Elribex.Foundation.Basics.ExceptionThrower.ForcedException("Invalid Coordinate")
        End If
        Dim TempPoint As New GeodeticPoint
        TempPoint.Lat = Point.Lat
        TempPoint.Lon = Point.Lon
        TempPoint.Height = Point.Height
        ' Moves the longitude into [0, 2π) so that one zone formula serves all longitudes;
        ' negative longitudes land in zone numbers above 30 after the wrap at 60.
        If TempPoint.Lon < 0 Then
            TempPoint.Lon += (2 * Math.PI)
        End If
        Dim L0 As Double = 0
        If _Zone <> 0 Then
            ' The central meridian of zone Z is ((Z - 30) * 2 - 1) * π / 60, that is 6Z - 183
            ' degrees; zone 32 gives 3π/60 = 9°.
            L0 = ((_Zone - 30) * 2 - 1) / 60 * Math.PI
        End If
        ' Longitude in degrees divided by 6, plus 0.5, rounded, plus 30. Example: 10.2° gives 1.7
        ' + 0.5 = 2.2, which rounds to 2, so zone 32. Example: -3.5° becomes 356.5°, giving 59.42
        ' + 0.5, which rounds to 60, so 90, and the wrap below gives zone 30.
        Dim Zone As Integer = Round((TempPoint.Lon * 30 / Math.PI) + 0.5) + 30
        ' A forced zone whose central meridian is too far away (cosine of the difference below
        ' 0.3, about 72.5°) returns the still empty PlanePoint instead of a projection.
        If _Zone <> 0 And Math.Cos(L0 - Point.Lon) < 0.30000000000000004 Then
            Return (UTMProject)
        End If
        If Zone > 60 Then
            Zone = Zone - 60
        End If
        If _Zone <> 0 Then
            Zone = _Zone
        End If
        Dim L0Zone As Double = ((Zone - 30) * 2 - 1) / 60 * Math.PI
        ' T_M always projects about longitude 0, so the longitude is made relative to the chosen
        ' zone's central meridian first.
        TempPoint.Lon = TempPoint.Lon - L0Zone
        UTMProject = T_M(System.Ellipsoid, TempPoint)
        With UTMProject
            .Easting = .Easting * 0.9996 + 500000
            .Northing = .Northing * 0.9996
            .Zone = Zone
        End With
        Debug.Assert(Zone >= 1 AndAlso Zone <= 60)
    End Function

    ''' <summary>
    ''' Inverse of UTMProject: it removes the 500000 offset and the 0.9996 scale, runs T_M_Inv, adds
    ''' the zone's central meridian back and wraps the longitude into [-π, π]. Northings are used as
    ''' given, with no southern offset to remove.
    ''' </summary>
    Public Shared Function UTMProjectInv(ByVal System As CoordinateSystem, ByVal Point As PlanePoint) As GeodeticPoint
        Dim L0Zone As Double = ((Point.Zone - 30) * 2 - 1) / 60 * Math.PI
        Dim RW As New PlanePoint
        RW.Easting = (Point.Easting - 500000) / 0.9996
        RW.Northing = Point.Northing / 0.9996
        RW.Height = Point.Height
        UTMProjectInv = T_M_Inv(System.Ellipsoid, RW)
        UTMProjectInv.Lon += L0Zone
        If UTMProjectInv.Lon > Math.PI Then
            UTMProjectInv.Lon = UTMProjectInv.Lon - 2 * Math.PI
        End If
        If UTMProjectInv.Lon < -Math.PI Then
            UTMProjectInv.Lon = UTMProjectInv.Lon + 2 * Math.PI
        End If
    End Function

    'UTM/GK/BL

    Private Shared Sub GK32Sph(ByVal Rechts As Double, ByVal Hoch As Double, ByRef Laenge As Double, ByRef Breite As Double, ByVal Ellipsoid As BezugsEllipsoid)
        ' Rechts carries the strip number in its millions, so the GK3 branch of AMG_UTMGKnBL never
        ' reads the zone, which stays 0.
        Dim _Zone As Short
        AMG_UTMGKnBL(Rechts, Hoch, _Zone, KartenKoordinatenSystem.GK3, Laenge, Breite, Ellipsoid)
    End Sub

    ''' <summary>
    ''' Same as GK32Sph for 6-degree strips; the strip number again comes from the millions of
    ''' Rechts, and the central meridian becomes strip * 6 - 3.
    ''' </summary>
    Private Shared Sub GK62Sph(ByVal Rechts As Double, ByVal Hoch As Double, ByRef Laenge As Double, ByRef Breite As Double, ByVal Ellipsoid As BezugsEllipsoid)
        Dim _Zone As Short
        AMG_UTMGKnBL(Rechts, Hoch, _Zone, KartenKoordinatenSystem.GK6, Laenge, Breite, Ellipsoid)
    End Sub

    ''' <summary>
    ''' Converts degrees to 3-degree Gauss-Krüger. ZoneGK3 comes back as the central meridian in
    ''' degrees, a multiple of 3, so dividing it by 3 gives the strip number that goes into the
    ''' millions of Rechts. Example: longitude 10.2° gives meridian 9° and strip 3, so Rechts =
    ''' 3000000 + east, where east already includes the 500000 offset.
    ''' </summary>
    Private Shared Sub Sph2GK3(ByVal Laenge As Double, ByVal Breite As Double, ByRef Rechts As Double, ByRef Hoch As Double, ByVal Ellipsoid As BezugsEllipsoid)
        Dim e As Double
        Dim n As Double
        Dim ZoneGK3 As Integer
        AMG_BLnUTMGK(Laenge, Breite, KartenKoordinatenSystem.GK3, e, n, ZoneGK3, Ellipsoid)
        Dim iZone As Integer = ZoneGK3 / 3
        Rechts = iZone * 1000000.0 + e
        Hoch = n
    End Sub

    ''' <summary>
    ''' 6-degree counterpart of Sph2GK3: the returned central meridian divided by 6 gives the strip
    ''' number placed in the millions of Rechts.
    ''' </summary>
    Private Shared Sub Sph2GK6(ByVal Laenge As Double, ByVal Breite As Double, ByRef Rechts As Double, ByRef Hoch As Double, ByVal Ellipsoid As BezugsEllipsoid)
        Dim e As Double
        Dim n As Double
        Dim ZoneGK6 As Integer
        AMG_BLnUTMGK(Laenge, Breite, KartenKoordinatenSystem.GK6, e, n, ZoneGK6, Ellipsoid)
        Dim iZone As Integer = ZoneGK6 / 6
        Rechts = iZone * 1000000.0 + e
        Hoch = n
    End Sub

    ''' <summary>
    ''' Forward Gauss-Krüger/UTM series in degrees. It finds the central meridian MV for the grid
    ''' type and expresses the longitude difference q in units of 10000 arc seconds. It then
    ''' evaluates a power series in q whose coefficients come from latitude, N and the second
    ''' eccentricity, and North adds the meridian arc from MBOG. Both outputs are scaled by MStr,
    ''' and East gets 500000. Zone returns the UTM zone for UTM and the central meridian in degrees
    ''' for GK, and an unknown grid type returns with the outputs untouched.
    ''' </summary>
    Private Shared Sub AMG_BLnUTMGK(ByVal Laenge As Double, ByVal Breite As Double, ByVal UTMGK As KartenKoordinatenSystem, ByRef East As Double, ByRef North As Double, ByRef Zone As Integer, ByVal Ellipsoid As BezugsEllipsoid, Optional ByVal BezugsZone As Short = 0)
        Dim lpn, lpe As Double
        Dim e As Double
        Dim MV, ZoneUTM As Integer
        Dim Drei_Grad_Streifen As Double
        Dim MStr As Double
        Dim ep As EllipsoidParameter


        lpn = Breite
        lpe = Laenge
        If UTMGK = KartenKoordinatenSystem.UTM Then
            MStr = 0.9996
        Else
            MStr = 1.0
        End If


        Select Case UTMGK
            Case KartenKoordinatenSystem.UTM
                ' Comparing a Short with Nothing tests for 0, so 0 means derive the zone from the
                ' longitude; otherwise MV = 6 * zone - 183, so zone 32 gives 9°.
                If BezugsZone = Nothing Then
                    MERUTM(lpe, MV, ZoneUTM)
                Else
                    ZoneUTM = BezugsZone
                    MV = ZoneUTM * 6 - 183
                End If
            Case KartenKoordinatenSystem.GK3
                MERGK3(lpe, MV)
            Case KartenKoordinatenSystem.GK6
                MERGK6(lpe, MV)
            Case Else
                Exit Sub
        End Select

        ep = ELLPAR(Ellipsoid)
        ' Despite its name, e is eStr2 squared, the second eccentricity to the fourth power, and
        ' it is used only in c4.
        e = ep.eStr2 * ep.eStr2
        Drei_Grad_Streifen = MV * 3600.0
        Dim l As Double = lpe / RHO
        Dim bg As Double = lpn / RHO
        ' Example: longitude 10.2° with MV = 9 gives 36720 - 32400 = 4320 arc seconds, so q =
        ' 0.432.
        Dim q As Double = (l * RHOS - Drei_Grad_Streifen) * 0.0001

        Dim sin_bg As Double = Math.Sin(bg)
        Dim sin_bg_2 As Double = sin_bg * sin_bg
        Dim cos_bg As Double = Math.Cos(bg)
        Dim cos_bg_2 As Double = cos_bg * cos_bg
        Dim cos_bg_3 As Double = cos_bg_2 * cos_bg
        Dim cos_bg_4 As Double = cos_bg_2 * cos_bg_2
        Dim cos_bg_5 As Double = cos_bg_3 * cos_bg_2
        Dim tan_bg As Double = sin_bg / cos_bg
        Dim tan_bg_2 As Double = tan_bg * tan_bg
        Dim tan_bg_4 As Double = tan_bg_2 * tan_bg_2

        Dim N As Double = ep.AG / Math.Sqrt(1 - ep.e2 * sin_bg_2)
        Dim gbog As Double = MBOG(lpn, ep)

        Dim ArcMin As Double = 0.048481368110976246
        Dim Arcmin_2 As Double = ArcMin * ArcMin
        Dim Arcmin_3 As Double = Arcmin_2 * ArcMin
        Dim Arcmin_4 As Double = Arcmin_2 * Arcmin_2
        Dim Arcmin_5 As Double = Arcmin_4 * ArcMin
        Dim Arcmin_6 As Double = Arcmin_5 * ArcMin

        ' c1 to c4 are multiplied by powers of q in the East and North sums, while c5 and c6
        ' already include q⁶ and q⁵ and are added as they are.
        Dim c2 As Double = N * sin_bg * cos_bg * MStr / 2 * Arcmin_2
        Dim c4 As Double = N * sin_bg * cos_bg_3 * MStr / 24 * Arcmin_4 * (5 - tan_bg_2 + 9 * cos_bg_2 * ep.eStr2 + 4 * (cos_bg_4) * e)
        Dim c1 As Double = N * cos_bg * MStr * ArcMin
        Dim c3 As Double = N * cos_bg_3 * MStr / 6 * Arcmin_3 * (1 - tan_bg_2 + cos_bg_2 * ep.eStr2)
        Dim c5 As Double = (q ^ 6) * N * sin_bg * cos_bg_5 * MStr / 720 * Arcmin_6 * (61 - 58 * tan_bg_2 + tan_bg_4 + 270 * cos_bg_2 * ep.eStr2 - 330 * tan_bg_2 * cos_bg_2 * ep.eStr2)
        Dim c6 As Double = (q ^ 5) * N * cos_bg_5 * MStr / 120 * Arcmin_5 * (5 - 18 * tan_bg_2 + tan_bg_4 + 14 * cos_bg_2 * ep.eStr2 - 58 * tan_bg_2 * cos_bg_2 * ep.eStr2)

        ' East uses the odd powers of q and North the even powers plus the arc, so a point on the
        ' central meridian (q = 0) gets East = 500000 and North = arc * MStr.
        East = c1 * q + c3 * (q ^ 3) + c6 + 500000
        North = gbog * MStr + c2 * q * q + c4 * (q ^ 4) + c5


        If UTMGK = KartenKoordinatenSystem.UTM Then
            Zone = ZoneUTM
        Else
            Zone = MV
        End If
    End Sub

    ''' <summary>
    ''' Builds ellipsoid constants from axis AG and flattening f. AK = AG(1 - f) is the semi-minor
    ''' axis, e2 the first eccentricity squared, eStr and eStr2 the second eccentricity and its
    ''' square, and e4 to e10 the powers of e2 used by MBOG and CFPB. Example: AG = 6378388 and f =
    ''' 1/297 give AK ≈ 6356911.95. Unknown selectors leave every field at zero.
    ''' </summary>
    Private Shared Function ELLPAR(ByVal Ellipsoid As BezugsEllipsoid) As EllipsoidParameter
        Dim ep As New EllipsoidParameter

        Dim f As Double
        Select Case Ellipsoid

            Case BezugsEllipsoid.WGS84
                ep.AG = 6378137
                f = 1 / 298.257223563

            Case BezugsEllipsoid.ED50
                ep.AG = 6378388
                f = 1 / 297

            Case BezugsEllipsoid.CLARKE
                ep.AG = 6378249.145
                f = 1 / 293.465

            Case BezugsEllipsoid.KRASSOWSKI
                ep.AG = 6378245
                f = 1 / 298.3

            Case BezugsEllipsoid.BESSEL
                ep.AG = 6377397.155
                f = 1 / 299.1528128

            Case BezugsEllipsoid.GRS80
                ep.AG = 6378137
                f = 1 / 298.257222101

            Case Else
                ep.AG = 0
                f = 0
        End Select

        If ep.AG <> 0 Then
            ep.AK = ep.AG - ep.AG * f
            ep.e2 = (ep.AG * ep.AG - ep.AK * ep.AK) / (ep.AG * ep.AG)
            ep.eStr = Math.Sqrt((ep.AG * ep.AG - ep.AK * ep.AK) / (ep.AK * ep.AK))
            ep.eStr2 = (ep.AG * ep.AG - ep.AK * ep.AK) / (ep.AK * ep.AK)
            ep.e4 = ep.e2 * ep.e2
            ep.e6 = ep.e4 * ep.e2
            ep.e8 = ep.e4 * ep.e4
            ep.e10 = ep.e4 * ep.e6
        End If
        Return ep
    End Function

    ''' <summary>
    ''' Six-degree UTM zone from longitude in degrees: Lon0D = 6 * Int(LonD / 6) + 3 and zone =
    ''' Int((Lon0D + 180) / 6) + 1, wrapped above 60. Int rounds down, so -3.5° gives -1, then -3°,
    ''' then zone 30, while 10.2° gives 9° and zone 32. An error in the first assignment is skipped
    ''' and execution continues at the zone line.
    ''' </summary>
    Private Shared Sub MERUTM(ByVal LonD As Double, ByRef Lon0D As Integer, ByRef iZone As Integer)

        On Error Resume Next
        Lon0D = Int(LonD / 6) * 6 + 3
        On Error GoTo 0

        iZone = Int((Lon0D + 180) / 6) + 1
        If iZone > 60 Then
            iZone = iZone - 60
        End If
    End Sub
    Private Shared Sub MERGK3(ByVal LonD As Double, ByRef Lon0D As Integer)

        ' Aufruf : Call MERGK3(lh, Dreistreifen)
        ' Uebergabe : lh = geographische Laenge in Grad (Double)
        ' Rueckgabe : Dreis = Streifennummer fuer Gauss-Krueger
        '     zugehoerige mittlere Laenge in Grad (Integer)
        '     L0 = Laenge des Streifenmittelmeridians
        '     betr. Gauss-Krueger-Abbildung
        'Berechnung der Streifen-Mittellaenge fuer GK-Projektionen
        'im Drei-Grad-System

        On Error Resume Next
        ' Example: 10.2° gives Int(11.7 / 3) = 3, so 9°; the + 1.5 makes each strip reach 1.5°
        ' either side of its meridian.
        Lon0D = Int((LonD + 1.5) / 3) * 3
        On Error GoTo 0
    End Sub

    Private Shared Sub MERGK6(ByVal LonD As Double, ByRef Lon0D As Integer)


        On Error Resume Next
        ' Six-degree strips centred on odd multiples of 3°, the same formula as the meridian in
        ' MERUTM; 10.2° gives 9°.
        Lon0D = Int(LonD / 6) * 6 + 3
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Meridian arc length from the equator to latitude LatD in degrees, as a series in e2 up to
    ''' e10, in the units of the ellipsoid axis. eg1 * Breite * RHO equals A0 * EG * Breite in
    ''' radians, and the sine terms add the A2, A4 and A6 corrections. LatD = 0 gives 0.
    ''' </summary>
    Private Shared Function MBOG(ByVal LatD As Double, ByVal ep As EllipsoidParameter) As Double

        Dim A0 As Double
        Dim A2 As Double
        Dim A4 As Double
        Dim A6 As Double

        'Koeffizienten der Formel nach Meississel
        A0 = 1.0 + (3.0 / 4.0) * ep.e2 + (45.0 / 64.0) * ep.e4 + (175.0 / 256.0) * ep.e6 _
                + (11025.0 / 16384.0) * ep.e8 + (43659.0 / 65536.0) * ep.e10
        A2 = (3.0 / 4.0) * ep.e2 + (15.0 / 16.0) * ep.e4 + (525.0 / 512.0) * ep.e6 _
                + (2205.0 / 2048.0) * ep.e8 + (72765.0 / 65536.0) * ep.e10
        A4 = (15.0 / 64.0) * ep.e4 + (105.0 / 256.0) * ep.e6 + (2205.0 / 4096.0) * ep.e8 _
                + (10395.0 / 16384.0) * ep.e10
        A6 = (35.0 / 512.0) * ep.e6 + (315.0 / 2048.0) * ep.e8 _
                + (31185.0 / 131072.0) * ep.e10

        'Meridianbogenlaenge nach Meississel
        Dim EG As Double
        Dim eg1 As Double
        Dim eg2 As Double
        Dim eg3 As Double

        ' EG = AG(1 - e2) is the common factor of every arc term; CFPB builds the same factors for
        ' its inverse.
        EG = ep.AG * (1.0 - ep.e2)
        eg1 = (A0 * EG) / RHO
        eg2 = ((A2) / 2.0) * EG
        eg3 = ((A4) / 4.0) * EG
        Dim eg4 As Double = ((A6) / 6.0) * EG
        Dim Breite As Double = (LatD / RHO)

        MBOG = eg1 * Breite * RHO - eg2 * Math.Sin(2 * Breite) + eg3 * Math.Sin(4 * Breite) - eg4 * Math.Sin(6 * Breite)
    End Function

    ''' <summary>
    ''' Inverse of AMG_BLnUTMGK. It derives the central meridian in degrees (ZoneGK) from the zone
    ''' for UTM or from the millions of East for GK, strips those millions off East, and passes the
    ''' rest to UTMGKBL. Example for GK3: East 3512345 gives strip 3, ZoneGK 9° and East 512345. An
    ''' unknown grid type leaves ZoneGK at 0.
    ''' </summary>
    Private Shared Sub AMG_UTMGKnBL(ByVal East As Double, ByVal North As Double, ByVal Zone As Short, ByVal UTMGK As KartenKoordinatenSystem, ByRef Laenge As Double, ByRef Breite As Double, ByVal Ellipsoid As BezugsEllipsoid)

        Dim lpn, lpe As Double
        Dim BezugsZone As Short
        Dim MV, ZoneGK, Zone3Grad As Integer
        Dim ep As EllipsoidParameter
        Dim MStr As Double
        BezugsZone = Zone

        If UTMGK = KartenKoordinatenSystem.UTM Then
            MStr = 0.9996
        Else
            MStr = 1.0
        End If

        Select Case UTMGK

            Case KartenKoordinatenSystem.UTM
                MV = BezugsZone * 6 - 183
                ZoneGK = MV

            Case KartenKoordinatenSystem.GK3
                Zone3Grad = Int(East / 1000000)
                ZoneGK = Zone3Grad * 3
                East = East - Zone3Grad * 1000000


            Case KartenKoordinatenSystem.GK6
                Zone3Grad = Int(East / 1000000)
                ZoneGK = Zone3Grad * 6 - 3
                East = East - Zone3Grad * 1000000

        End Select

        ep = ELLPAR(Ellipsoid)
        UTMGKBL(ZoneGK, East, North, lpe, lpn, ep, MStr)
        Breite = lpn
        Laenge = lpe

    End Sub

    ''' <summary>
    ''' Inverse Gauss-Krüger series. CFPB gives the footpoint latitude FPB in degrees, whose
    ''' meridian arc equals n / M0. Latitude and longitude then follow from power series in qf, the
    ''' easting offset from 500000 in units of 1000 km, where the factors 10^12 to 10^30 undo that
    ''' unit in each power. Both results are in degrees, with Lon0D added back to the longitude.
    ''' </summary>
    Private Shared Sub UTMGKBL(ByVal Lon0D As Integer, ByVal e As Double, ByVal n As Double, ByRef LonD As Double, ByRef LatD As Double, ByVal ep As EllipsoidParameter, ByVal M0 As Double)

        Dim e2Str As Double
        Dim bf As Double
        Dim FPB As Double
        Dim qf As Double
        Dim qf5 As Double

        ' e2Str is eStr2 squared, the same quantity the forward series keeps in its variable e.
        e2Str = ep.eStr2 * ep.eStr2

        CFPB(n, FPB, ep, M0)

        bf = FPB / RHO
        qf = ((e) - 500000) * 0.000001
        qf5 = qf ^ 5

        Dim bf_cos As Double = Math.Cos(bf)
        Dim bf_cos_2 As Double = bf_cos * bf_cos
        Dim bf_cos_4 As Double = bf_cos_2 * bf_cos_2
        Dim bf_sin As Double = Math.Sin(bf)
        Dim bf_tan As Double = bf_sin / bf_cos
        Dim bf_tan_2 As Double = bf_tan * bf_tan
        Dim bf_tan_4 As Double = bf_tan_2 * bf_tan_2

        Dim Nf As Double = ep.AG / Math.Sqrt(1 - ep.e2 * bf_sin * bf_sin)
        Dim Nf_2 As Double = Nf * Nf
        Dim Nf_3 As Double = Nf_2 * Nf
        Dim Nf_4 As Double = Nf_2 * Nf_2
        Dim Nf_5 As Double = Nf_3 * Nf_2

        Dim M0_2 As Double = M0 * M0
        Dim M0_3 As Double = M0_2 * M0
        Dim M0_4 As Double = M0_2 * M0_2
        Dim M0_5 As Double = M0_3 * M0_2

        'Geographische Breite und Laenge gegeben durch Gauss-Krueger-Koord.
        Dim c2f As Double = bf_tan * (10 ^ 12) * (1 + bf_cos_2 * ep.eStr2) / (2 * Nf_2 * M0_2)
        Dim c4f As Double = bf_tan * (10 ^ 24) * (5 + 3 * bf_tan_2 + 6 * bf_cos_2 * ep.eStr2 - 6 * bf_tan_2 * bf_cos_2 * ep.eStr2 - 3 * bf_cos_4 * e2Str - 9 * bf_tan_2 * bf_cos_4 * e2Str) / (24 * Nf_4 * M0_4)
        Dim c1f As Double = 1000000 / (bf_cos * Nf * M0)
        Dim c3f As Double = 10 ^ 18 * (1 + 2 * bf_tan_2 + bf_cos_2 * ep.eStr2) / (bf_cos * 6 * Nf_3 * M0_3)
        Dim c5f As Double = (qf5) * (5 + 28 * bf_tan_2 + 24 * bf_tan_4 + 6 * bf_cos_2 * ep.eStr2 + 8 * bf_tan_2 * bf_cos_2 * ep.eStr2) * (10 ^ 30) / (120 * bf_cos * Nf_5 * M0_5)
        LatD = RHO * (bf - c2f * qf * qf + c4f * qf ^ 4)
        LonD = Lon0D + RHO * (c1f * qf - c3f * qf ^ 3 + c5f)
    End Sub

    ''' <summary>
    ''' Footpoint latitude: solves arc(HF) = n / M0 for HF in degrees by iteration, with arc terms
    ''' up to the A10 coefficient. The start value is (AL + 0.96 * eg2) / eg1, and each pass
    ''' subtracts VF / VFS, where VF is the arc at HF minus the target, until the step falls below
    ''' 2.8e-10. With eg1 = 0 (all-zero constants) it returns without setting FPB. There is no pass
    ''' limit.
    ''' </summary>
    Private Shared Sub CFPB(ByVal n As Double, ByRef FPB As Double, ByVal ep As EllipsoidParameter, ByVal M0 As Double)

        '---- Reihenkoeffizienten  nach Meississel ----------------------
        Dim A0 As Double = 1.0 + (3.0 / 4.0) * ep.e2 + (45.0 / 64.0) * ep.e4 + (175.0 / 256.0) * ep.e6 _
              + (11025.0 / 16384.0) * ep.e8 + (43659.0 / 65536.0) * ep.e10
        Dim A2 As Double = (3.0 / 4.0) * ep.e2 + (15.0 / 16.0) * ep.e4 + (525.0 / 512.0) * ep.e6 _
              + (2205.0 / 2048.0) * ep.e8 + (72765.0 / 65536.0) * ep.e10
        Dim A4 As Double = (15.0 / 64.0) * ep.e4 + (105.0 / 256.0) * ep.e6 + (2205.0 / 4096.0) * ep.e8 _
              + (10395.0 / 16384.0) * ep.e10
        Dim A6 As Double = (35.0 / 512.0) * ep.e6 + (315.0 / 2048.0) * ep.e8 _
              + (31185.0 / 131072.0) * ep.e10
        Dim A8 As Double = (315.0 / 16384.0) * ep.e8 + (3465.0 / 65536.0) * ep.e10
        Dim a10 As Double = (693.0 / 131072.0) * ep.e10

        'meridianbogen laenge
        Dim EG As Double = ep.AG * (1.0 - ep.e2)
        Dim eg1 As Double = (A0 * EG) / RHO
        Dim eg2 As Double = (A2 / 2.0) * EG
        Dim eg3 As Double = (A4 / 4.0) * EG
        Dim EG4 As Double = (A6 / 6.0) * EG
        Dim eg5 As Double = (A8 / 8.0) * EG
        Dim eg6 As Double = (a10 / 10.0) * EG

        ' Iterationsverfahren zur Berechnung von der bf
        'Formel nach Bessel, bf Winkel in Bogenmass
        Dim AL As Double = (n / M0)
        Dim HF As Double
        If eg1 = 0 Then Exit Sub

        HF = ((AL + eg2 * 0.96) / eg1)

        Dim FPBI As Double
        Dim HFRad As Double
        Dim SIN2HF As Double
        Dim SIN4HF As Double
        Dim SIN6HF As Double
        Dim SIN8HF As Double
        Dim SIN10HF As Double
        Dim COS2HF As Double
        Dim COS4HF As Double
        Dim COS6HF As Double
        Dim COS8HF As Double
        Dim COS10HF As Double

        Dim VF As Double
        Dim VFS As Double
        Do

            HFRad = HF / RHO
            SIN2HF = Math.Sin(2 * HFRad)
            SIN4HF = Math.Sin(4 * HFRad)
            SIN6HF = Math.Sin(6 * HFRad)
            SIN8HF = Math.Sin(8 * HFRad)
            SIN10HF = Math.Sin(10 * HFRad)

            COS2HF = Math.Cos(2 * HFRad)
            COS4HF = Math.Cos(4 * HFRad)
            COS6HF = Math.Cos(6 * HFRad)
            COS8HF = Math.Cos(8 * HFRad)
            COS10HF = Math.Cos(10 * HFRad)

            VF = eg1 * HF - eg2 * SIN2HF + eg3 * SIN4HF - EG4 * SIN6HF + eg5 * SIN8HF _
                - eg6 * SIN10HF - AL

            VFS = eg1 - 2 * eg2 * COS2HF + 4 * eg3 * COS4HF - 6 * EG4 * COS6HF + 8 * eg5 * COS8HF _
                 - 10 * eg6 * COS10HF
            FPBI = HF - VF / VFS
            If Math.Abs(FPBI - HF) < 0.00000000028 Then
                Exit Do
            End If
            HF = FPBI
        Loop
        FPB = FPBI
    End Sub

#Region "Project direct"
    ''' <summary>
    ''' Packs a UTM position onto one continuous x axis by giving each zone an 800000 m slot: x =
    ''' Easting + Zone * 800000 - 100000. Example: zone 32 with Easting 500000 gives 26000000.
    ''' Northing passes through unchanged.
    ''' </summary>
    Public Shared Sub ProjectUTM2REL(ByVal Easting As Double, ByVal Northing As Double, ByVal Zone As Integer, ByRef x As Double, ByRef y As Double)
        x = Easting + Zone * 800000.0# - 100000
        y = Northing
    End Sub

    ''' <summary>
    ''' Inverse of ProjectUTM2REL. The zone is Int(x / 800000), so only eastings from 100000 up to
    ''' below 900000 come back unchanged; 26000000 gives zone 32 and Easting 500000.
    ''' </summary>
    Public Shared Sub ProjectREL2UTM(ByVal x As Double, ByVal y As Double, ByRef Easting As Double, ByRef Northing As Double, ByRef Zone As Short)
        Zone = Int(x / 800000.0#)
        Easting = x - Zone * 800000.0# + 100000
        Northing = y
    End Sub


    ''' <summary>
    ''' Degrees in; height is not used, and the returned point carries only zone, easting and
    ''' northing.
    ''' </summary>
    Public Shared Function ProjectSPH2UTM(ByVal Point As GeodeticPoint, ByVal Datum As GeoDatum, Optional ByVal DestinationZone As Short = 0) As PlanePoint
        Dim e, n As Double
        Dim Zone As Short
        ProjectSPH2UTM(Point.Lon, Point.Lat, e, n, Zone, Datum, DestinationZone)
        Return New PlanePoint(Zone, e, n)
    End Function
    ''' <summary>
    ''' Lambda is longitude and Phi latitude, both in degrees. The datum picks the coordinate
    ''' system, and any datum other than ED50, WGS84 or ETRS89 throws NotImplementedException.
    ''' DestinationZone 0 lets UTMProject choose the zone.
    ''' </summary>
    Public Shared Sub ProjectSPH2UTM(ByVal Lambda As Double, ByVal Phi As Double, ByRef Easting As Double, ByRef Northing As Double, ByRef Zone As Short, ByVal Datum As GeoDatum, Optional ByVal DestinationZone As Short = 0)
        Dim GPoint As New GeodeticPoint
        GPoint.Lon = Deg2Rad(Lambda)
        GPoint.Lat = Deg2Rad(Phi)
        Dim System As CoordinateSystem
        Select Case Datum
            Case GeoDatum.ED50 : System = GetSystemED50()
            Case GeoDatum.WGS84 : System = GetSystemWGS84()
            Case GeoDatum.ETRS89 : System = GetSystemETRS89()
            Case Else : Throw New NotImplementedException
        End Select
        Dim p As PlanePoint = UTMProject(System, GPoint, DestinationZone)
        Easting = p.Easting : Northing = p.Northing : Zone = p.Zone
    End Sub

    Public Shared Function ProjectUTM2SPH(ByVal Point As PlanePoint, ByVal Datum As GeoDatum) As GeodeticPoint
        Dim Lambda, Phi As Double
        ProjectUTM2SPH(Point.Easting, Point.Northing, Point.Zone, Lambda, Phi, Datum)
        Return New GeodeticPoint(Lambda, Phi)
    End Function
    ''' <summary>
    ''' Outputs degrees, with the longitude wrapped into -180° to 180° by UTMProjectInv; unknown
    ''' datums throw NotImplementedException.
    ''' </summary>
    Public Shared Sub ProjectUTM2SPH(ByVal Easting As Double, ByVal Northing As Double, ByVal Zone As Short, ByRef Lambda As Double, ByRef Phi As Double, ByVal Datum As GeoDatum)

        Dim GPoint As New PlanePoint
        GPoint.Easting = Easting
        GPoint.Northing = Northing
        GPoint.Zone = Zone
        Dim System As CoordinateSystem
        Select Case Datum
            Case GeoDatum.ED50 : System = GetSystemED50()
            Case GeoDatum.WGS84 : System = GetSystemWGS84()
            Case GeoDatum.ETRS89 : System = GetSystemETRS89()
            Case Else : Throw New NotImplementedException
        End Select
        Dim Point As GeodeticPoint = UTMProjectInv(System, GPoint)
        Lambda = Rad2Deg(Point.Lon)
        Phi = Rad2Deg(Point.Lat)
    End Sub

    ''' <summary>
    ''' Always uses 3-degree strips. ETRS89 throws; any other unlisted datum leaves Ellipsoid at 0,
    ''' which ELLPAR turns into all-zero constants.
    ''' </summary>
    Public Shared Sub ProjectSPH2GKK(ByVal Lambda As Double, ByVal Phi As Double, ByRef Rechts As Double, ByRef Hoch As Double, ByVal Datum As GeoDatum)
        Dim Ellipsoid As BezugsEllipsoid
        Select Case Datum
            Case GeoDatum.ED50 : Ellipsoid = BezugsEllipsoid.ED50
            Case GeoDatum.WGS84 : Ellipsoid = BezugsEllipsoid.WGS84
            Case GeoDatum.ETRS89 : Throw New NotImplementedException
        End Select
        Sph2GK3(Lambda, Phi, Rechts, Hoch, Ellipsoid)
    End Sub

    ''' <summary>
    ''' Inverse of ProjectSPH2GKK with the same datum mapping; the strip number is read from the
    ''' millions of Rechts.
    ''' </summary>
    Public Shared Sub ProjectGKK2SPH(ByVal Rechts As Double, ByVal Hoch As Double, ByRef Lambda As Double, ByRef Phi As Double, ByVal Datum As GeoDatum)
        Dim Ellipsoid As BezugsEllipsoid
        Select Case Datum
            Case GeoDatum.ED50 : Ellipsoid = BezugsEllipsoid.ED50
            Case GeoDatum.WGS84 : Ellipsoid = BezugsEllipsoid.WGS84
            Case GeoDatum.ETRS89 : Throw New NotImplementedException
        End Select
        GK32Sph(Rechts, Hoch, Lambda, Phi, Ellipsoid)
    End Sub

    ''' <summary>
    ''' REL to UTM is plain arithmetic; the datum only matters for the UTM-to-geographic step.
    ''' </summary>
    Public Shared Sub ProjectREL2SPH(ByVal x As Double, ByVal y As Double, ByRef Lambda As Double, ByRef Phi As Double, ByVal Datum As GeoDatum)
        Dim Easting, Northing As Double
        Dim Zone As Short
        ProjectREL2UTM(x, y, Easting, Northing, Zone)
        ProjectUTM2SPH(Easting, Northing, Zone, Lambda, Phi, Datum)
    End Sub

    ''' <summary>
    ''' Geographic to UTM with the zone chosen from the longitude, then packed onto the REL axis.
    ''' </summary>
    Public Shared Sub ProjectSPH2REL(ByVal Lambda As Double, ByVal Phi As Double, ByRef x As Double, ByRef y As Double, ByVal Datum As GeoDatum)
        Dim Easting, Northing As Double
        Dim Zone As Short
        ProjectSPH2UTM(Lambda, Phi, Easting, Northing, Zone, Datum)
        ProjectUTM2REL(Easting, Northing, Zone, x, y)
    End Sub

    ''' <summary>
    ''' UTM and Gauss-Krüger are linked only through geographic degrees on one datum; the same datum
    ''' is used for both steps.
    ''' </summary>
    Public Shared Sub ProjectUTM2GKK(ByVal Easting As Double, ByVal Northing As Double, ByVal Zone As Short, ByRef Rechts As Double, ByRef Hoch As Double, ByVal Datum As GeoDatum)
        Dim Lambda, Phi As Double
        ProjectUTM2SPH(Easting, Northing, Zone, Lambda, Phi, Datum)
        ProjectSPH2GKK(Lambda, Phi, Rechts, Hoch, Datum)
    End Sub

    ''' <summary>
    ''' The UTM zone is picked from the longitude produced by the Gauss-Krüger inverse.
    ''' </summary>
    Public Shared Sub ProjectGKK2UTM(ByVal Rechts As Double, ByVal Hoch As Double, ByRef Easting As Double, ByRef Northing As Double, ByRef Zone As Short, ByVal Datum As GeoDatum)
        Dim Lambda, Phi As Double
        ProjectGKK2SPH(Rechts, Hoch, Lambda, Phi, Datum)
        ProjectSPH2UTM(Lambda, Phi, Easting, Northing, Zone, Datum)
    End Sub

    ''' <summary>
    ''' REL goes through UTM and geographic coordinates before reaching Gauss-Krüger.
    ''' </summary>
    Public Shared Sub ProjectREL2GKK(ByVal x As Double, ByVal y As Double, ByRef Rechts As Double, ByRef Hoch As Double, ByVal Datum As GeoDatum)
        Dim Easting, Northing As Double
        Dim Zone As Short
        ProjectREL2UTM(x, y, Easting, Northing, Zone)
        ProjectUTM2GKK(Easting, Northing, Zone, Rechts, Hoch, Datum)
    End Sub

    ''' <summary>
    ''' Gauss-Krüger goes through geographic coordinates and UTM before being packed onto the REL
    ''' axis.
    ''' </summary>
    Public Shared Sub ProjectGKK2REL(ByVal Rechts As Double, ByVal Hoch As Double, ByRef x As Double, ByRef y As Double, ByVal Datum As GeoDatum)
        Dim Easting, Northing As Double
        Dim Zone As Short
        ProjectGKK2UTM(Rechts, Hoch, Easting, Northing, Zone, Datum)
        ProjectUTM2REL(Easting, Northing, Zone, x, y)
    End Sub

#Region "MGRS / UTMREF"

    ''' <summary>
    ''' Returns the coordinate in UTMREF
    ''' </summary>
    Public Shared Function ProjectUTM2UTMREF(ByVal easting As Double, ByVal northing As Double, ByVal zone As Short, Optional ByVal datum As GeoDatum = GeoDatum.WGS84, Optional ByVal decimalPlaces As Integer = 5, Optional withSpaces As Boolean = True) As String
        Try
            ' factor = 10^(decimalPlaces - 5) rounds to the precision the reference will show:
            ' with 3 places, northing 5432167 gives 54321.67, then 54322, then 5432200. Math.Round
            ' rounds .5 to the even neighbour, and any exception leaves the values unrounded.
            Dim factor As Double = 10 ^ (decimalPlaces - 5)
            easting = Math.Round(easting * factor, 0) / factor
            northing = Math.Round(northing * factor, 0) / factor
        Catch

        End Try

        Dim p As New PlanePoint(zone, easting, northing)
        ' The 100 km square comes from the rounded grid position, but the latitude band needs
        ' geographic coordinates, hence the ProjectUTM2SPH round trip on the given datum.
        Dim quadrat As String = Cartographics.GetUTMQuadrat(p)

        Dim La As Double, Phi As Double
        ProjectUTM2SPH(easting, northing, zone, La, Phi, datum)
        Dim b As New GeodeticPoint(La, Phi)
        Dim band As String = Cartographics.GetUTMBand(b)

        ' Only the position inside the 100 km square goes into the string; Mod keeps the sign of
        ' the dividend, so negative northings from southern points are moved into 0 to 99999.
        Dim x As Double = easting Mod 100000#
        Dim y As Double = northing Mod 100000#
        If y < 0 Then y += 100000#

        Return GetUTMREF(zone, band, quadrat, x, y, decimalPlaces, withSpaces)
    End Function

    Public Shared Function GetUTMREF(ByVal Zone As Short, ByVal Band As String, ByVal Quadrat As String, ByVal x As Double, ByVal y As Double, Optional ByVal DecimalPlaces As Integer = 5, Optional ByVal WithSpaces As Boolean = True) As String
        ' The zone is written with two digits, so zone 5 becomes "05".
        Return GetUTMREF(Format(Zone, "00") & Band & Quadrat, x, y, DecimalPlaces, WithSpaces)
    End Function

    Public Shared Function GetUTMREF(ByVal zbq As String, ByVal x As Double, ByVal y As Double, Optional ByVal DecimalPlaces As Integer = 5, Optional ByVal WithSpaces As Boolean = True) As String
        ' Reduced again here so callers may pass full coordinates directly.
        x = x Mod 100000#
        y = y Mod 100000#
        If y < 0 Then y += 100000#
        ' With DecimalPlaces 3, x = 12 345 becomes 123, and shorter values are left-padded with
        ' zeros. A value that rounds up to the full square width (99 960 gives 1000) keeps the
        ' last step of the square, 999.
        Dim sx As Integer = Math.Min(CInt(x * 10 ^ (DecimalPlaces - 5)), CInt(10 ^ DecimalPlaces) - 1)
        Dim sy As Integer = Math.Min(CInt(y * 10 ^ (DecimalPlaces - 5)), CInt(10 ^ DecimalPlaces) - 1)
        Dim xs As String = Right(StrDup(DecimalPlaces, "0") & sx, DecimalPlaces)
        Dim ys As String = Right(StrDup(DecimalPlaces, "0") & sy, DecimalPlaces)
        ' With spaces, the result is the zone, band and square text followed by the easting and
        ' northing digits separated by single spaces.
        If WithSpaces Then
            Return zbq & " " & xs & " " & ys
        Else
            Return zbq & xs & ys
        End If
    End Function

    ''' <summary>
    ''' Result codes are 0 success, 1 bad length or zone, 2 bad zone digits, column letter or band,
    ''' 3 bad row letter. Code 4 means msg.Message does not match the input, ignoring case.
    ''' </summary>
    Public Shared Function ProjectUTMREF2UTM(ByVal UTMREF As String, ByRef Easting As Double, ByRef Northing As Double, ByRef Zone As Short, Optional ByVal StandardMGRS As Boolean = True) As Integer
        Dim msg As New UTMMessage(UTMREF)
        ' Zone is set only when the parsed message reproduces the input; the other outputs and the
        ' result code come from the component overload.
        If String.Compare(msg.Message, UTMREF, True) = 0 Then
            Zone = msg.Zone
            Return ProjectUTMREF2UTM(CShort(msg.Zone), msg.Band, msg.Square, msg.RelEasting, msg.RelNorthing, Easting, Northing, StandardMGRS)
        Else
            Return 4
        End If
    End Function

    ''' <summary>
    ''' Zbq holds the zone, one band letter and two square letters: length 4 means a one-digit zone
    ''' and length 5 a two-digit zone. For five characters, the zone is read from characters 0 to 1,
    ''' the band from 2 and the square from 3 to 4. A zone that does not parse sets Zone to 0 and
    ''' returns 2.
    ''' </summary>
    Public Shared Function ProjectUTMREF2UTM(ByVal Zbq As String, ByVal RelEasting As Double, ByVal RelNorthing As Double, ByRef Easting As Double, ByRef Northing As Double, ByRef Zone As Short, Optional ByVal StandardMGRS As Boolean = True) As Integer

        Dim j As Integer
        Dim Band As String
        Dim Square As String
        Select Case Zbq.Length
            Case 4 : j = 1
            Case 5 : j = 2
            Case Else : Return 1
        End Select
        Try
            Zone = CType(Zbq.Substring(0, j), Short)
        Catch
            Zone = Nothing
            Return 2
        End Try

        Band = Zbq.Substring(j, 1)
        j += 1
        Square = Zbq.Substring(j, 2)

        Return ProjectUTMREF2UTM(Zone, Band, Square, RelEasting, RelNorthing, Easting, Northing, StandardMGRS)
    End Function
    ''' <summary>
    ''' Rebuilds full UTM coordinates from a reference. The column letter's position in
    ''' UTMValidLetters, shifted according to Zone Mod 3, gives the 100 km easting digit. For the
    ''' northing, the band position gives an estimated count e of 100 km rows, and the row letter
    ''' then selects the matching row above that estimate, allowing for a 5-row offset in even
    ''' zones. Returns 0 on success, 1 for an invalid zone, 2 for a bad column letter or band, and 3
    ''' for a bad row letter.
    ''' </summary>
    Public Shared Function ProjectUTMREF2UTM(ByVal Zone As Short, ByVal Band As String, ByVal Square As String, ByVal RelEasting As Double, ByVal RelNorthing As Double, ByRef Easting As Double, ByRef Northing As Double, Optional ByVal StandardMGRS As Boolean = True) As Integer
        Dim BPos As String
        Dim Projection As Integer

        If Not IsValidUtmZone(Zone) Then Return 1
        BPos = Mid$(Square, 1, 1)
        Dim n As Integer
        Dim e As Integer
        Dim i As Integer
        Dim k As Integer

        i = InStr(UTMValidLetters, BPos)
        If i = 0 Then
            Return 2
        End If
        ' Zone Mod 3 is 1, 2 or 0, and the position is reduced by 0, 8 or 16, so each zone of a
        ' triple reads its own run of eight column letters. Example: zone 32 (Mod 3 = 2) with a
        ' column letter at position 13 gives i = 5 and Easting = 500000 + RelEasting.
        Projection = ((Zone) Mod 3)
        If Projection = 2 Then
            i = i - 8
        End If
        If Projection = 0 Then
            i = i - 16
        End If
        Easting = i * 100000# + RelEasting
        i = InStr(UTMValidLetters, Band)
        ' The band must lie at positions 3 to 22 of UTMValidLetters; n below is 8 times its
        ' distance from position 13.
        If i < 3 Or i > 22 Then
            Return 2
        End If
        BPos = Mid$(Square, 2, 1)
        n = (i - 13) * 8
        If (Zone) Mod 2 = 0 Then
            k = 5
        Else
            k = 0
        End If
        ' Example: band position 15 gives n = 16, and e = Round(16 * 1.1118 - 3) = Round(14.79) =
        ' 15.
        e = Round((n) * Deg2Rad(63.7) - 3)
        i = InStr(UTMValidLetters, BPos)
        If i < 1 Or i > 20 Then
            Return 3
        End If
        ' Non-standard lettering swaps the two halves of the 20-letter row cycle.
        If Not (StandardMGRS) Then
            If i > 10 Then
                i = i - 10
            Else
                i = i + 10
            End If
        End If
        ' n is the step from the estimate to the row letter. The two checks below keep it within 1
        ' to 20, even when (e + k) Mod 20 is negative for southern bands. Example: zone 32 (k =
        ' 5), e = 15 and row position 5 give n = 5 - 0 - 1 = 4, so e = 19 and Northing = 1900000 +
        ' RelNorthing.
        n = i - ((e + k) Mod 20) - 1

        If n < 1 Then
            n = n + 20
        End If
        If n > 20 Then
            n = n - 20
        End If
        e = e + n
        Northing = e * 100000# + RelNorthing
        Return 0
    End Function
#End Region

    ''' <summary>
    ''' Point and result are in degrees, height in metres. A pair without WGS84 goes through WGS84.
    ''' </summary>
    Public Shared Function ProjectSPHTransDatum(ByVal Point As GeodeticPoint, ByVal Datum As GeoDatum, ByVal DestinationDatum As GeoDatum) As GeodeticPoint
        ' Works in radians internally; Trafo3DGeodetic and Trafo3DInvGeodetic expect radians, so
        ' the conversion happens once here and is undone at the end.
        Dim TempPoint As New GeodeticPoint
        Dim TrafoPunkt As GeodeticPoint
        TempPoint.Lon = Deg2Rad(Point.Lon)
        TempPoint.Lat = Deg2Rad(Point.Lat)
        TempPoint.Height = Point.Height
        TrafoPunkt = New GeodeticPoint
        ' Equal datums skip the transform entirely but still pass through the degree-radian round
        ' trip.
        If Datum = DestinationDatum Then
            TrafoPunkt.Lon = TempPoint.Lon
            TrafoPunkt.Lat = TempPoint.Lat
            TrafoPunkt.Height = TempPoint.Height
        Else
            ' With neither side WGS84, the point is shifted to WGS84 and then from WGS84 by
            ' recursion; each call does its own degree conversion, so the degree point is passed
            ' in.
            If Datum <> GeoDatum.WGS84 AndAlso DestinationDatum <> GeoDatum.WGS84 Then
                Return ProjectSPHTransDatum(ProjectSPHTransDatum(Point, Datum, GeoDatum.WGS84), GeoDatum.WGS84, DestinationDatum)
            End If
            ' From WGS84 uses the inverse transform of the destination system; only ED50 and
            ' ETRS89 are accepted here.
            If Datum = GeoDatum.WGS84 Then
                Dim System As CoordinateSystem
                Select Case DestinationDatum
                    Case GeoDatum.ED50 : System = GetSystemED50()
                    Case GeoDatum.ETRS89 : System = GetSystemETRS89()
                    Case Else : Throw New NotImplementedException
                End Select
                TrafoPunkt = Trafo3DInvGeodetic(System, TempPoint)
            End If
            ' To WGS84 uses the forward transform of the source system; any other source datum
            ' throws.
            If DestinationDatum = GeoDatum.WGS84 Then
                Dim System As CoordinateSystem
                Select Case Datum
                    Case GeoDatum.ED50 : System = GetSystemED50()
                    Case GeoDatum.ETRS89 : System = GetSystemETRS89()
                    Case Else : Throw New NotImplementedException
                End Select
                TrafoPunkt = Trafo3DGeodetic(System, TempPoint)
            End If
        End If
        TrafoPunkt.Lon = Rad2Deg(TrafoPunkt.Lon)
        TrafoPunkt.Lat = Rad2Deg(TrafoPunkt.Lat)

        ProjectSPHTransDatum = TrafoPunkt
    End Function

    Public Shared Sub ProjectSPHTransDatum(ByRef Lambda As Double, ByRef Phi As Double, ByRef Height As Double, ByVal Datum As GeoDatum, ByVal DestinationDatum As GeoDatum)
        ' A ByRef wrapper over the point overload; equal datums return without touching the three
        ' values.
        If Datum = DestinationDatum Then Exit Sub

        Dim LPT As New GeodeticPoint
        Dim tpunkt As GeodeticPoint
        LPT.Lon = Lambda : LPT.Lat = Phi : LPT.Height = Height
        tpunkt = ProjectSPHTransDatum(LPT, Datum, DestinationDatum)
        Lambda = tpunkt.Lon : Phi = tpunkt.Lat : Height = tpunkt.Height
    End Sub

    Public Shared Function ChangeDatumAndOrZone(ByVal UTM As PlanePoint, ByVal oldDatum As GeoDatum, ByVal newZone As Short, ByVal newDatum As GeoDatum) As PlanePoint
        ' The height is taken from UTM.z and updated by the datum shift, but it is not stored in
        ' the returned point.
        Dim Easting As Double = UTM.Easting, Northing As Double = UTM.Northing, Zone As Short = UTM.Zone, Height As Double = UTM.z
        ProjectUTMTransDatumZone(Easting, Northing, Height, Zone, oldDatum, newZone, newDatum)
        Return New PlanePoint(Zone, Easting, Northing)
    End Function
    ''' <summary>
    ''' Goes from UTM to geographic on the old datum, then through the datum shift (which updates
    ''' Height), then back to UTM on the new datum. A zone change alone therefore also takes the
    ''' full projection round trip. DestinationZone 0 lets the longitude choose the zone.
    ''' </summary>
    Public Shared Sub ProjectUTMTransDatumZone(ByRef Easting As Double, ByRef Northing As Double, ByRef Height As Double, ByRef Zone As Short, ByVal Datum As GeoDatum, ByVal DestinationZone As Short, ByVal DestinationDatum As GeoDatum)

        'SPH herausrechnen
        Dim lambda, phi As Double
        ProjectUTM2SPH(Easting, Northing, Zone, lambda, phi, Datum)
        If Datum <> DestinationDatum Then
            ProjectSPHTransDatum(lambda, phi, Height, Datum, DestinationDatum)
        End If
        'projectsph2utm
        ProjectSPH2UTM(lambda, phi, Easting, Northing, Zone, DestinationDatum, DestinationZone)
    End Sub

    Public Shared Function IsValidUtmZone(Zone As Short) As Boolean
        ' True for zones 1 to 60.
        Return Zone > 0 And Zone < 61
    End Function

    Public Shared Function IsValidUTMREF(UTMREF As String) As Boolean
        ' True only when the string parses and ProjectUTMREF2UTM returns 0; the decoded
        ' coordinates are discarded.
        Dim rw As Double, Hoch As Double, Zone As Short
        Return ProjectUTMREF2UTM(UTMREF, rw, Hoch, Zone) = 0
    End Function

#End Region

#End Region

#Region "Project GEO, GK, REL"

    ''' <summary>
    ''' Helperfunction to change tocoordinate systems formats
    ''' </summary>
    Public Shared Sub TransformCoordinates(ByVal OrigProjection As GeoProjection, ByVal OrigDatum As GeoDatum, ByVal OrigZone As Short, ByVal OrigPositionX As Double, ByVal OrigPositionY As Double, ByVal NewProjection As GeoProjection, ByVal NewDatum As GeoDatum, ByRef NewZone As Short, ByRef NewPositionX As Double, ByRef NewPositionY As Double)
        ' The positions are two-dimensional, so the datum shift below runs at zero height.
        Dim height As Double = 0.0
        ' With a datum change, the input is first brought to geographic degrees on the old datum
        ' and shifted, with NewPosition used as scratch, and the second Select then projects from
        ' GEO. Without a change, the second Select converts directly and passes NewDatum to the
        ' grid steps.
        If NewDatum <> OrigDatum Then
            'first set both coordinates to SPH GEO and then convert datums
            Select Case OrigProjection
                Case GeoProjection.UTM
                    ProjectUTM2SPH(OrigPositionX, OrigPositionY, OrigZone, NewPositionX, NewPositionY, OrigDatum)
                Case GeoProjection.GKK3
                    ProjectGKK2SPH(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, OrigDatum)
                Case GeoProjection.GEO
                    NewPositionX = OrigPositionX
                    NewPositionY = OrigPositionY
                Case GeoProjection.REL
                    ProjectREL2SPH(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, OrigDatum)
            End Select
            OrigProjection = GeoProjection.GEO
            OrigPositionX = NewPositionX
            OrigPositionY = NewPositionY
            ProjectSPHTransDatum(OrigPositionX, OrigPositionY, height, OrigDatum, NewDatum)
        End If

        ' NewZone is written only by UTM targets and by the identity cases; GKK3, GEO and REL
        ' targets otherwise leave the caller's value in place.
        Select Case OrigProjection
            Case GeoProjection.UTM
                Select Case NewProjection
                    Case GeoProjection.UTM
                        NewPositionX = OrigPositionX
                        NewPositionY = OrigPositionY
                        NewZone = OrigZone
                    Case GeoProjection.GKK3
                        ProjectUTM2GKK(OrigPositionX, OrigPositionY, OrigZone, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.GEO
                        ProjectUTM2SPH(OrigPositionX, OrigPositionY, OrigZone, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.REL
                        ProjectUTM2REL(OrigPositionX, OrigPositionY, OrigZone, NewPositionX, NewPositionY)
                End Select
            Case GeoProjection.GKK3
                Select Case NewProjection
                    Case GeoProjection.UTM
                        ProjectGKK2UTM(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewZone, NewDatum)
                    Case GeoProjection.GKK3
                        NewPositionX = OrigPositionX
                        NewPositionY = OrigPositionY
                        NewZone = OrigZone
                    Case GeoProjection.GEO
                        ProjectGKK2SPH(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.REL
                        ProjectGKK2REL(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                End Select
            Case GeoProjection.GEO
                Select Case NewProjection
                    Case GeoProjection.UTM
                        ProjectSPH2UTM(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewZone, NewDatum)
                    Case GeoProjection.GKK3
                        ProjectSPH2GKK(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.GEO
                        NewPositionX = OrigPositionX
                        NewPositionY = OrigPositionY
                        NewZone = OrigZone
                    Case GeoProjection.REL
                        ProjectSPH2REL(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                End Select
            Case GeoProjection.REL
                Select Case NewProjection
                    Case GeoProjection.UTM
                        ' REL to UTM is plain arithmetic, so NewDatum plays no part here.
                        ProjectREL2UTM(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewZone)
                    Case GeoProjection.GKK3
                        ProjectREL2GKK(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.GEO
                        ProjectREL2SPH(OrigPositionX, OrigPositionY, NewPositionX, NewPositionY, NewDatum)
                    Case GeoProjection.REL
                        NewPositionX = OrigPositionX
                        NewPositionY = OrigPositionY
                        NewZone = OrigZone
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Helperfunction to change tocoordinate systems formats
    ''' </summary>
    Public Shared Sub TransformCoordinates(ByVal OrigCoordinateSystem As CoordinateSystem, ByVal OrigZone As Short, ByVal OrigPositionX As Double, ByVal OrigPositionY As Double, ByVal NewCoordinateSystem As CoordinateSystem, ByRef NewZone As Short, ByRef NewPositionX As Double, ByRef NewPositionY As Double)
        ' Takes the projection and datum from each CoordinateSystem; zones and positions are
        ' passed separately.
        Call TransformCoordinates(OrigCoordinateSystem.Projection, OrigCoordinateSystem.Datum, OrigZone, OrigPositionX, OrigPositionY, NewCoordinateSystem.Projection, NewCoordinateSystem.Datum, NewZone, NewPositionX, NewPositionY)
    End Sub
#End Region

End Class
End Namespace
