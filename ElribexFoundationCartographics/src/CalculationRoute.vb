Imports System.Drawing
Imports Elribex.Foundation.Drawing

''' <summary>
''' Route defined by a list of CalculationPoints  
''' </summary>
Public Class CalculationRoute
  Public Property Name As String = ""

  ''' <summary>
  ''' Way defined by a list of points
  ''' </summary>
  Public Property Waypoints As New List(Of CalculationPoint)

  '--- Appearance of the shapes ---
  Public Property Waytype() As CalculationLineType = CalculationLineType.Route
  Public Property Stroke() As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.DarkMagenta, 1)
  Public Property Fill() As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

  ''' <summary>
  ''' The optional WayType defaults to unspecified and overrides the Route default of the
  ''' property. Stroke passes ByRef, so a pen that ApplyAppearance replaces is written back; Fill
  ''' is never styled here and stays black.
  ''' </summary>
  Public Sub New(Optional ByVal WayType As CalculationLineType = CalculationLineType.unspecified, Optional ByVal Name As String = "")
    Me.Waytype = WayType
    Me.Name = Name
    CalculationLine.ApplyAppearance(Me.Stroke, WayType)
  End Sub

  ''' <summary>
  ''' A Nothing pen or brush keeps the DarkMagenta/black default. A supplied pen is used as given,
  ''' with no type styling.
  ''' </summary>
  Public Sub New(ByVal Name As String, ByVal StrokePen As Pen, ByVal AreaBrush As Brush)
    Me.Waytype = CalculationLineType.unspecified
    If Not StrokePen Is Nothing Then
      Me.Stroke = StrokePen
    End If
    If Not AreaBrush Is Nothing Then
      Me.Fill = AreaBrush
    End If
    Me.Name = Name
  End Sub

  ''' <summary>
  ''' Add Point
  ''' </summary>
  Public Sub AddPoint(ByVal P As CalculationPoint)
    ' Points are stored by reference, so later edits to P show up in the route.
    Me.Waypoints.Add(P)
  End Sub

  ''' <summary>
  ''' Add list of points
  ''' </summary>
  Public Sub AddPointList(ByVal PList As List(Of CalculationPoint))
    ' PList must not be Nothing, because List.AddRange throws on a null collection.
    Me.Waypoints.AddRange(PList)
  End Sub
End Class
