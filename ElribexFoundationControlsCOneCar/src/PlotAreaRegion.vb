''' <summary>
''' A box of the chart of PointListEdit: x, y, z in metres (or degrees, see GetRegionGrad) and the
''' range of ground heights H. Scaling uses the min fields for shifts and the max fields for zoom
''' factors.
''' </summary>
Public Class PlotAreaRegion
    Public Property Xmin As Double
    Public Property Xmax As Double
    Public Property Ymin As Double
    Public Property Ymax As Double
    Public Property Zmin As Double
    Public Property Zmax As Double
    Public Property Hmin As Double
    Public Property Hmax As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Xmin As Double, ByVal Ymin As Double, ByVal Zmin As Double, ByVal Xmax As Double, ByVal Ymax As Double, ByVal Zmax As Double, ByVal Hmin As Double, ByVal Hmax As Double)
        Me.Xmin = Xmin : Me.Ymin = Ymin : Me.Zmin = Zmin
        Me.Xmax = Xmax : Me.Ymax = Ymax : Me.Zmax = Zmax
        Me.Hmin = Hmin : Me.Hmax = Hmax
    End Sub

    Public Function IsEqual(ByVal Other As PlotAreaRegion) As Boolean
        Return Other IsNot Nothing AndAlso Xmin = Other.Xmin AndAlso Xmax = Other.Xmax AndAlso Ymin = Other.Ymin AndAlso Ymax = Other.Ymax AndAlso
               Zmin = Other.Zmin AndAlso Zmax = Other.Zmax AndAlso Hmin = Other.Hmin AndAlso Hmax = Other.Hmax
    End Function
End Class
