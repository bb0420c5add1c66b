' Maps each line type to a GDI+ pen style for drawing, while the class itself holds only two
' endpoints, a type and a name. ApplyAppearance is shared and works on a pen the caller owns: most
' types restyle that pen in place, a few swap in a new one, and a final step adds a dash pattern
' to plain-dashed pens. CalculationRoute's constructor calls it on its own default pen.
Imports System.Drawing
Imports Elribex.Foundation.Drawing
''' <summary>
''' Single line
''' </summary>
Public Class CalculationLine
  '--- properties ---
  Public Property Name As String = ""

  ''' <summary>
  ''' First point for defining line
  ''' </summary>
  Public Property P1 As CalculationPoint = Nothing

  ''' <summary>
  ''' Last point for defining line
  ''' </summary>
  Public Property P2 As CalculationPoint = Nothing

  ''' <summary>
  ''' Shape of the line
  ''' </summary>
  Public Property LineType() As CalculationLineType = CalculationLineType.unspecified
  '--- konstructors ---
  ''' <summary>
  ''' Create new line
  ''' </summary>
  Public Sub New(ByVal StartPoint As CalculationPoint, ByVal EndPoint As CalculationPoint, Optional ByVal LineType As CalculationLineType = CalculationLineType.unspecified, Optional ByVal Name As String = "")
    ' Endpoints are stored as given, so P1 and P2 share the caller's CalculationPoint objects and
    ' may be Nothing.
    Me.P1 = StartPoint
    Me.P2 = EndPoint
    Me.LineType = LineType
    Me.Name = Name
  End Sub

  ''' <summary>
  ''' Stroke is ByRef because the GPXRoute and fallback branches replace it with a new Pen, which
  ''' the caller's variable then holds. The other branches change the passed pen in place, so for
  ''' them it must not be Nothing.
  ''' </summary>
  Public Shared Sub ApplyAppearance(ByRef Stroke As System.Drawing.Pen, ByVal LineType As CalculationLineType)

    '--- setting a standard color scheme for the different line types
    Dim strokeDashOption As Integer = 4

    ' Properties a branch leaves unset keep the incoming pen's values; for example, RoseSector and
    ' ShootingSector keep any earlier DashStyle.
    Select Case LineType

      Case CalculationLineType.Route
        Stroke.Color = System.Drawing.Color.DarkMagenta
        Stroke.Width = 2
        Stroke.DashStyle = Drawing2D.DashStyle.Dot
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.ArrowAnchor

      Case CalculationLineType.RangeLine
        Stroke.Color = System.Drawing.Color.DarkMagenta
        Stroke.Width = 2
        Stroke.DashStyle = Drawing2D.DashStyle.Dash
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.ArrowAnchor

      ' Starting from a fresh pen discards whatever the caller's pen carried, and StartCap stays
      ' at the new pen's default of Flat.
      Case CalculationLineType.GPXRoute
        Stroke = New Pen(System.Drawing.Color.DarkBlue, 3)
        Stroke.DashStyle = Drawing2D.DashStyle.Solid
        Stroke.EndCap = Drawing2D.LineCap.DiamondAnchor
        Stroke.DashCap = Drawing2D.DashCap.Triangle

      Case CalculationLineType.ImmiLine ' Immissionsgrenzwert
        Stroke.Color = System.Drawing.Color.Cyan
        Stroke.Width = 2
        Stroke.DashStyle = Drawing2D.DashStyle.Dash
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.ArrowAnchor

      Case CalculationLineType.RoseSector
        Stroke.Color = System.Drawing.Color.FromArgb(255, 0, 64, 64)
        Stroke.Width = 2
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.DiamondAnchor

      Case CalculationLineType.ShootingSector
        Stroke.Color = System.Drawing.Color.DarkMagenta
        Stroke.Width = 1
        Stroke.StartCap = Drawing2D.LineCap.ArrowAnchor
        Stroke.EndCap = Drawing2D.LineCap.DiamondAnchor

      Case CalculationLineType.WindSectorVDI3745
        Stroke.Color = System.Drawing.Color.DarkRed
        Stroke.Width = 1
        Stroke.DashStyle = Drawing2D.DashStyle.DashDot
        Stroke.StartCap = Drawing2D.LineCap.Flat
        Stroke.EndCap = Drawing2D.LineCap.ArrowAnchor

      ' Any type without its own branch, unspecified included, gets a new black solid pen of width
      ' 2.
      Case Else
        Stroke = New Pen(System.Drawing.Color.Black, 2)
        Stroke.DashStyle = Drawing2D.DashStyle.Solid
        Stroke.EndCap = Drawing2D.LineCap.DiamondAnchor
        Stroke.DashCap = Drawing2D.DashCap.Triangle

    End Select

    ' Dashed types get their pattern here. DashPattern values scale with pen width, so width 2 gives
    ' segments of 8.
    If Stroke.DashStyle = Drawing2D.DashStyle.Dash Then
      ' Of the branches that set a style, only RangeLine and ImmiLine set Dash. Route keeps the
      ' built-in Dot pattern and WindSectorVDI3745 the built-in DashDot one.
      Stroke.DashPattern = New Single() {strokeDashOption, strokeDashOption, strokeDashOption}
    End If

  End Sub

End Class
