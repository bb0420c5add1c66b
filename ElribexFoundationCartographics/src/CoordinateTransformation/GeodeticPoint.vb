Namespace CoordinateTransformation
    ''' <summary>
    ''' A point on the ellipsoid: longitude, latitude and height. The constructor takes longitude
    ''' first. The unit depends on the caller: radians inside T_M and Trafo3D, degrees in the
    ''' Project methods.
    ''' </summary>
    Public Class GeodeticPoint
        Public Property Lon As Double
        Public Property Lat As Double
        Public Property Height As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal Lon As Double, ByVal Lat As Double, Optional ByVal Height As Double = 0)
            Me.Lon = Lon
            Me.Lat = Lat
            Me.Height = Height
        End Sub
    End Class
End Namespace
