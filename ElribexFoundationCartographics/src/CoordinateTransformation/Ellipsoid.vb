Namespace CoordinateTransformation
    ''' <summary>
    ''' Reference ellipsoid: semi-major axis a, semi-minor axis b, first eccentricity e, its square
    ''' e2 and the second eccentricity squared e2_.
    ''' </summary>
    Public Class Ellipsoid
        Public Property a As Double
        Public Property b As Double
        Public Property e As Double
        Public Property e2 As Double
        Public Property e2_ As Double

        ''' <summary>
        ''' With IsFlattening the second value is the flattening f (b = a·(1 − f)), otherwise it is
        ''' the semi-minor axis b itself.
        ''' </summary>
        Public Sub Init(ByVal a As Double, ByVal FlatteningOrB As Double, ByVal IsFlattening As Boolean)
            Me.a = a
            If IsFlattening Then
                Me.b = a * (1.0 - FlatteningOrB)
            Else
                Me.b = FlatteningOrB
            End If
            e2 = (Me.a * Me.a - Me.b * Me.b) / (Me.a * Me.a)
            e = Math.Sqrt(e2)
            e2_ = (Me.a * Me.a - Me.b * Me.b) / (Me.b * Me.b)
        End Sub
    End Class

    ''' <summary>
    ''' Ellipsoid constants of the Gauss-Krüger series: AG and AK the semi-major and semi-minor
    ''' axes, e2 the first eccentricity squared, eStr and eStr2 the second eccentricity and its
    ''' square, e4 … e10 powers of e2.
    ''' </summary>
    Public Class EllipsoidParameter
        Public AG As Double
        Public AK As Double
        Public e2 As Double
        Public eStr As Double
        Public eStr2 As Double
        Public e4 As Double
        Public e6 As Double
        Public e8 As Double
        Public e10 As Double
    End Class
End Namespace
