Namespace CoordinateTransformation
    ''' <summary>
    ''' A datum and a projection, with the datum's ellipsoid and its seven shift parameters to
    ''' WGS84.
    ''' </summary>
    Public Class CoordinateSystem
        ''' <summary>
        ''' With the parameterless constructor these defaults stay: WGS84 datum, GEO projection, and
        ''' an Ellipsoid whose fields are all zero until InitEllipsoid or Init fills them.
        ''' </summary>
        Public Property Datum As GeoDatum = GeoDatum.WGS84
        Public Property Projection As GeoProjection = GeoProjection.GEO
        Public Property Ellipsoid As New Ellipsoid
        Public Property Parameter7 As New Parameter7

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Takes the ellipsoid and shift parameters of the datum from CoordinateSystems.
        ''' </summary>
        Public Sub New(ByVal Datum As GeoDatum, ByVal Projection As GeoProjection)
            Dim System As CoordinateSystem
            ' Any datum other than ED50 and ETRS89 takes the WGS84 ellipsoid and shift parameters,
            ' yet Me.Datum below still records the datum that was passed in.
            Select Case Datum
                Case GeoDatum.ED50 : System = CoordinateSystems.GetSystemED50()
                Case GeoDatum.ETRS89 : System = CoordinateSystems.GetSystemETRS89()
                Case Else : System = CoordinateSystems.GetSystemWGS84()
            End Select
            ' Both objects are assigned by reference, not copied.
            Me.Ellipsoid = System.Ellipsoid
            Me.Parameter7 = System.Parameter7
            Me.Datum = Datum
            Me.Projection = Projection
        End Sub

        ''' <summary>
        ''' Replaces the Ellipsoid instead of changing it, so other holders of the old object keep
        ''' their values. With a = 6378137, f = 1/298.257223563 and IsFlattening True, b ≈
        ''' 6356752.314 and e2 ≈ 0.00669438.
        ''' </summary>
        Public Sub InitEllipsoid(ByVal a As Double, ByVal FlatteningOrB As Double, ByVal IsFlattening As Boolean)
            Ellipsoid = New Ellipsoid
            Ellipsoid.Init(a, FlatteningOrB, IsFlattening)
        End Sub

        ''' <summary>
        ''' Also builds a new Parameter7 instead of changing the old one.
        ''' </summary>
        Public Sub InitParameter7(ByVal DeltaX As Double, ByVal DeltaY As Double, ByVal DeltaZ As Double, ByVal OmegaX As Double, ByVal OmegaY As Double, ByVal OmegaZ As Double, ByVal Scale As Double, ByVal GreenwichOffset As Double)
            Parameter7 = New Parameter7 With {.DeltaX = DeltaX, .DeltaY = DeltaY, .DeltaZ = DeltaZ, .OmegaX = OmegaX, .OmegaY = OmegaY, .OmegaZ = OmegaZ, .Scale = Scale, .GreenwichOffset = GreenwichOffset}
        End Sub
    End Class
End Namespace
