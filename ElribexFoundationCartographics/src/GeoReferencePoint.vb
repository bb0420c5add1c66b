Imports Elribex.Foundation.Geometry.ThreeD

''' <summary>
''' Point with OSM georeferenced map.<br></br>
''' The current system doesn´t make a big difference to a point in the calculation
''' points in a PointFolder must share the same (e.g. local coordinate) system!
''' </summary>
Public Class GeoReferencePoint
  Inherits CalculationPoint


  ''' <summary>
  ''' Ctor.
  ''' </summary>
  Sub New()
    MyBase.New()
    ' The name goes through the Name setter, so the marker tooltip follows unless it already
    ' held its own text.
    Me.Name = "Georeference"
  End Sub

  Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
    ' Local ground height is always 0 for this constructor.
    MyBase.New(X, Y, Z, 0)
    Me.Name = "Georeference"
  End Sub

  Sub New(ByVal Point As IPoint)
    MyBase.New(Point)
    Me.Name = "Georeference"
  End Sub

  Sub New(ByVal Point As Geometry.ThreeD.Class.Point)
    MyBase.New(Point)
    Me.Name = "Georeference"
  End Sub

  Protected _OSMMapSource As String = ""
  ''' <summary>
  ''' _Label is Nothing until Label is assigned.
  ''' </summary>
  Protected _Label As Foundation.Basics.Naming

  ''' <summary>
  ''' Perferred Heading (Greater than or equal to 0 and less than 360)
  ''' </summary>
  ''' <remarks>This value is quite a compass heading and not a geometric one!</remarks>
  Protected _CardinalDirection As Double = 90

  Public Property CardinalDirection As Double
    Get
      Return _CardinalDirection
    End Get
    Set(ByVal Value As Double)
      ' Values outside 0 to below 360 are ignored silently and the previous heading stays
      ' (default 90). 360 is rejected, so north must be given as 0.
      If Value >= 0 AndAlso Value < 360 Then
        Me._CardinalDirection = Value
      End If
    End Set
  End Property

  Public Property OSMMapSource As String
    Get
      Return Me._OSMMapSource
    End Get
    Set(ByVal value As String)
      Me._OSMMapSource = value
    End Set
  End Property

  Public Property Label() As Foundation.Basics.Naming
    Get
      Return Me._Label
    End Get
    Set(ByVal value As Foundation.Basics.Naming)
      Me._Label = value
    End Set
  End Property

End Class
