Imports System.Drawing
Imports Elribex.Foundation.Drawing
''' <summary>
''' Single area 
''' </summary>
Public Class CalculationPolygon
  '--- properties ---
  Public Property Name As String = ""

  ''' <summary>
  ''' Border defined by list of points
  ''' </summary>
  Public Property Poly As New List(Of CalculationPoint)

  '--- Shape of the area ---
  Public Property PolyType() As CalculationPolygonType = CalculationPolygonType.unspecified

  '--- Appearance of the shapes ---
  Public Property Stroke() As System.Drawing.Pen = Nothing
  ''' <summary>
  ''' Both stay Nothing unless the second constructor or ApplyAppearance sets them. The first
  ''' constructor never styles the polygon.
  ''' </summary>
  Public Property Fill() As System.Drawing.Brush = Nothing

  ''' <summary>
  ''' Create new polygon
  ''' </summary>
  Public Sub New(Optional ByVal PolyType As CalculationPolygonType = CalculationPolygonType.unspecified, Optional ByVal Name As String = "")
    Me.PolyType = PolyType
    Me.Name = Name
  End Sub

  ''' <summary>
  ''' Create new polygon with the given appearance
  ''' </summary>
  Public Sub New(ByVal Name As String, ByVal StrokePen As Pen, ByVal AreaBrush As Brush)
    Me.PolyType = CalculationPolygonType.unspecified
    Me.Stroke = StrokePen
    Me.Fill = AreaBrush
    Me.Name = Name
  End Sub

  ''' <summary>
  ''' Add point
  ''' </summary>
  Public Sub AddPoint(ByVal P As CalculationPoint)
    Me.Poly.Add(P)
  End Sub

  ''' <summary>
  ''' Add list of points
  ''' </summary>
  Public Sub AddPointList(ByVal PList As List(Of CalculationPoint))
    Me.Poly.AddRange(PList)
  End Sub

  ''' <summary>
  ''' Each listed type assigns a new Pen and Brush through ByRef, so the caller's variables are
  ''' replaced rather than changed in place. For unspecified or any unlisted type nothing is
  ''' assigned, so Stroke must already hold a pen before the call.
  ''' </summary>
  Public Shared Sub ApplyAppearance(ByRef Stroke As System.Drawing.Pen, ByRef Fill As System.Drawing.Brush, ByVal PolyType As CalculationPolygonType)

    '--- setting a standard color scheme for the different polygon types
    Dim strokeDashOption As Integer = 4

    Select Case PolyType

      Case CalculationPolygonType.unspecified

      Case CalculationPolygonType.RangeArea '(Range Maximum Area)
        Stroke = New Pen(System.Drawing.Color.DarkMagenta)
        Stroke.Width = 1
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.Flat
        ' Alpha 16 of 255 is about 6% opacity and 32 is about 13%, so the map stays visible
        ' under the area.
        Fill = New SolidBrush(Color.FromArgb(16, System.Drawing.Color.DarkMagenta))

      Case CalculationPolygonType.LevelContour '(ground level, water levele etc)
        Stroke = New Pen(System.Drawing.Color.DarkRed)
        Stroke.Width = 1
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.Flat
        Fill = New SolidBrush(Color.FromArgb(32, System.Drawing.Color.Gold))

      Case CalculationPolygonType.ImmissionArea '(Immissionsgrenzwertabstände)
        Stroke = New Pen(System.Drawing.Color.DarkCyan)
        Stroke.Brush = New SolidBrush(System.Drawing.Color.DarkCyan)
        Stroke.Width = 1
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.Flat
        Fill = New SolidBrush(Color.FromArgb(32, System.Drawing.Color.Cyan))

      Case CalculationPolygonType.RangeSafeArea '(Range Safe area)
        Stroke = New Pen(System.Drawing.Color.Magenta)
        Stroke.Width = 1
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.Flat
        Stroke.DashStyle = Drawing2D.DashStyle.DashDot
        Fill = New SolidBrush(Color.FromArgb(16, System.Drawing.Color.Magenta))

      Case CalculationPolygonType.GPXArea
        Stroke = New Pen(System.Drawing.Color.DarkBlue)
        Stroke.Width = 3
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.Flat
        Stroke.DashStyle = Drawing2D.DashStyle.Dash
        Fill = New SolidBrush(Color.FromArgb(16, System.Drawing.Color.Blue))

    End Select

    ' This check runs for every type after the Select and dereferences Stroke. A Stroke of Nothing
    ' throws here. Only a dashed pen gets the pattern.
    ' DashPattern entries are multiples of the pen width: width 3 gives dashes and
    ' gaps of 12.
    If Stroke.DashStyle = Drawing2D.DashStyle.Dash Then
      Stroke.DashPattern = New Single() {strokeDashOption, strokeDashOption, strokeDashOption}
    End If

  End Sub

End Class
