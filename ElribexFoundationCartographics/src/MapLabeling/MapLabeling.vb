' Sets up how a calculation point appears on a map, as a symbol, a text label and a surrounding
' box, according to its CalculationPointType. ApplyPointtypeDesign first strips an optional
' left-justify prefix from the parent label's text and records the requested alignment in a field.
' It then either hands off to one of the private design methods or sets a few properties inline.
' The three designs that read the alignment field run after the prefix is handled, so they see its
' new value. MapLabelSymbol and MapLabelText are subclasses of the drawing-library parts with no
' added behaviour.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Drawing.DrawLabel
Imports Elribex.Foundation.Drawing

Namespace MapLabeling
    Public Class MapLabelStyle
        Inherits DrawLabelStyle

        ''' <summary>
        ''' Font family for every label font in this class, and also the symbol font for the
        ''' unspecified and sample-point designs; the other designs name their own symbol font.
        ''' </summary>
        Private Const StandardFontfamily As String = "Arial"

        ''' <summary>
        ''' Holds the horizontal text alignment for the wind-sector, immission-point and optimized
        ''' immission-point designs. It starts at Center and becomes Near only when the label text
        ''' carries the left-justify prefix. Nothing in this class sets it back, so a later call on
        ''' the same instance keeps Near.
        ''' </summary>
        Private TextJustifikationImportant As StringAlignment = StringAlignment.Center

        ''' <summary>
        ''' Hands the owning MapLabel to the base style, which exposes it as ParentLabel;
        ''' ApplyPointtypeDesign later reads and rewrites that label's Text.
        ''' </summary>
        Public Sub New(ParentLabel As MapLabel)
            MyBase.New(ParentLabel)

        End Sub

        ''' <summary>
        ''' Call this once the label text is set, because both the prefix check and the wind-sector
        ''' placement read ParentLabel.Text.
        ''' </summary>
        Public Sub ApplyPointtypeDesign(PointType As CalculationPointType)
            ' Example: the text "LEFTJUSTIFIED;IP 3" matches, since Len(Prefix) is 14, and Mid
            ' from position 15 leaves "IP 3" with alignment set to Near.
            Dim Prefix As String = "LEFTJUSTIFIED;"
            ' If the text is shorter than the prefix, Left returns the whole text, the comparison
            ' fails and nothing changes. If the text equals the prefix exactly, it becomes an
            ' empty string.
            If Left(ParentLabel.Text, Len(Prefix)) = Prefix Then
                TextJustifikationImportant = StringAlignment.Near
                ParentLabel.Text = Mid(ParentLabel.Text, Len(Prefix) + 1)
            End If

            ' No Case Else is present, so a point type not listed here changes nothing beyond the
            ' prefix handling.
            Select Case PointType
                Case CalculationPointType.unspecified
                    ToUnspecified()
                Case CalculationPointType.SamplePointArea
                    ' Both sample-point kinds share one design method, which receives the type so
                    ' it can choose the symbol colour.
                    ToAreaRouteSamplePoint(PointType)
                Case CalculationPointType.SamplePointWay
                    ToAreaRouteSamplePoint(PointType)
                Case CalculationPointType.Installation
                    ToInstallation()
                Case CalculationPointType.ContourFlag
                    ' These inline cases (contour flag, georeference, target, firing position) set
                    ' only the Label brush and the box shape. Every other Symbol, Label and Box
                    ' property, and Shift, keeps the value it already had.
                    Label.FillBrush = New SolidBrush(Color.Transparent)
                    Label.FillBrush = New SolidBrush(Color.DarkBlue)
                    Box.Shape = BoxShape.RectangleBox
                Case CalculationPointType.RangeSBP
                    ToRangeSBP()
                Case CalculationPointType.MeasuringPoint
                    ToMeasuringpoint()
                Case CalculationPointType.EmissionPoint
                    ToEmissionpoint()
                Case CalculationPointType.Immissionpoint
                    ToImmissionspoint()
                Case CalculationPointType.InstallationABP
                    ToInstallationABP()
                Case CalculationPointType.Zone
                    ToZone()
                Case CalculationPointType.Georeference
                    Label.FillBrush = New SolidBrush(Color.PaleGreen)
                    Box.Shape = BoxShape.RectangleBox
                Case CalculationPointType.Target
                    Label.FillBrush = New SolidBrush(Color.Transparent)
                    Box.Shape = BoxShape.CircledBox
                Case CalculationPointType.FiringPosition
                    Label.FillBrush = New SolidBrush(Color.Magenta)
                    Box.Shape = BoxShape.CircledBox
                Case CalculationPointType.WindroseSector
                    ToWindsector()
                Case CalculationPointType.OptimizedImmissionPoint
                    ToOptimizedImmissionspoint()
            End Select

        End Sub
#Region "POINTTYPES"
        ''' <summary>
        ''' Wind-sector design: a small framed triangle, with the box placed on the side of the
        ''' symbol that matches the compass bearing written in the label text.
        ''' </summary>
        Private Sub ToWindsector()
            With Symbol
                .VectorShape = VectorShape.framedtriangle
                .RotationAngle = 0
                .Size = New SizeF(8, 8)
                .FillBrush = New SolidBrush(Color.FromArgb(255, 0, 64, 64))
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = TextJustifikationImportant
                .AlignVertical = StringAlignment.Center
                .Font = New Font(StandardFontfamily, 9, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.White)

            End With

            With Box
                ' Select Case True runs only the first case whose expression is true, so the order
                ' of the cases decides which bearing wins.
                Select Case True
                    ' The "330°" exclusion is needed because "330°" also contains "30°"; that text
                    ' therefore falls through to the NorthWest case. A text such as "360°"
                    ' contains "60°" and is placed NorthEast here.
                    Case ParentLabel.Text.Contains("60°"), (ParentLabel.Text.Contains("30°") AndAlso (Not ParentLabel.Text.Contains("330°")))
                        .Adjustment = Compass.NorthEast
                    Case ParentLabel.Text.Contains("120°"), ParentLabel.Text.Contains("150°")
                        .Adjustment = Compass.SouthEast
                    Case ParentLabel.Text.Contains("210°"), ParentLabel.Text.Contains("240°")
                        .Adjustment = Compass.SouthWest
                    Case ParentLabel.Text.Contains("300°"), ParentLabel.Text.Contains("330°")
                        .Adjustment = Compass.NorthWest
                    ' "90°" is tested before the plain "0°" case, because "90°" also contains "0°"
                    ' and would otherwise land there.
                    Case ParentLabel.Text.Contains("90°")
                        .Adjustment = Compass.East
                    ' "180°" and "270°" both contain "0°" and are excluded so that they reach
                    ' their own cases below. A text with no listed bearing matches no case and
                    ' keeps its current Adjustment.
                    Case (ParentLabel.Text.Contains("0°") AndAlso (Not ParentLabel.Text.Contains("180°")) AndAlso (Not ParentLabel.Text.Contains("270°")))
                        .Adjustment = Compass.North
                    Case ParentLabel.Text.Contains("180°")
                        .Adjustment = Compass.South
                    Case ParentLabel.Text.Contains("270°")
                        .Adjustment = Compass.West
                End Select

                .Shape = BoxShape.RectangleBox
                .FillBrush = New SolidBrush(Color.FromArgb(255, 0, 204, 204))
                .OutlinePen = New System.Drawing.Pen(Color.FromArgb(255, 0, 64, 64), 1)
                ' This later FillBrush assignment replaces the teal one above, so the box is
                ' filled with the same dark colour as its outline.
                .FillBrush = New SolidBrush(Color.FromArgb(255, 0, 64, 64))
                .Fill = True
                .Outline = True

            End With
            ' Every design method ends by setting Shift to 30.
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Design for points with no specified type: a black "+" symbol, small white centred text
        ''' and a dark-grey circled box to the north-west.
        ''' </summary>
        Private Sub ToUnspecified()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD

                .SymbolText = "+"
                .Fontname = StandardFontfamily
                .RotationAngle = 0
                .Size = New SizeF(10, 10)
                .Outline = False

                .FillBrush = Brushes.Black
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .Font = New Font(StandardFontfamily, 7, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.White)
            End With

            With Box

                .Adjustment = Compass.NorthWest

                .Shape = BoxShape.CircledBox
                .FillBrush = New SolidBrush(Color.DarkGray)
                .OutlinePen = New System.Drawing.Pen(Color.Black, 1)
                .Fill = True
                .Outline = True
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Same layout as the unspecified design with a slightly larger symbol. For example,
        ''' SamplePointWay draws the "+" in dark red and SamplePointArea draws it in black.
        ''' </summary>
        Private Sub ToAreaRouteSamplePoint(PointType As CalculationPointType)
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .Fontname = StandardFontfamily
                .RotationAngle = 0
                .Size = New SizeF(11, 11)
                .Outline = False
                .SymbolText = "+"
                If PointType = CalculationPointType.SamplePointWay Then
                    .FillBrush = Brushes.DarkRed
                Else
                    .FillBrush = Brushes.Black
                End If
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .Font = New Font(StandardFontfamily, 7, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.White)
            End With

            With Box
                .Adjustment = Compass.NorthWest
                .Shape = BoxShape.CircledBox
                .FillBrush = New SolidBrush(Color.DarkGray)
                .OutlinePen = New System.Drawing.Pen(Color.Black, 1)
                .Fill = True
                .Outline = True
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Installation design: a small dark-magenta symbol from a symbol font, white text and a
        ''' dark-magenta circled box to the north-west.
        ''' </summary>
        Private Sub ToInstallation()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "%"
                .Fontname = "ESRI Geometric Symbols"
                .RotationAngle = 0
                .Size = New SizeF(7, 7)
                .Outline = False

                .FillBrush = Brushes.DarkMagenta
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .Font = New Font(StandardFontfamily, 7, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.White)
            End With

            With Box
                .Adjustment = Compass.NorthWest
                .Shape = BoxShape.CircledBox
                .FillBrush = New SolidBrush(Color.DarkMagenta)
                .OutlinePen = New System.Drawing.Pen(Color.DarkMagenta, 1)
                .Fill = True
                .Outline = True
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Same symbol as the installation design, but with 8-point dark-red text and a
        ''' light-salmon box with a salmon outline, placed south-west.
        ''' </summary>
        Private Sub ToArbitrary()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "%"
                .Fontname = "ESRI Geometric Symbols"
                .RotationAngle = 0
                .Size = New SizeF(7, 7)
                .Outline = False

                .FillBrush = Brushes.DarkMagenta
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .Font = New Font(StandardFontfamily, 8, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.DarkRed)
            End With

            With Box
                .Adjustment = Compass.SouthWest
                .Shape = BoxShape.CircledBox
                .FillBrush = New SolidBrush(Color.LightSalmon)
                .OutlinePen = New System.Drawing.Pen(Color.Salmon, 1)
                .Fill = True
                .Outline = True
            End With
            Me.Shift = 30


        End Sub

        ''' <summary>
        ''' Follows the immission-point design but uses salmon colours, regular text and no symbol
        ''' outline; it sets no vertical text alignment.
        ''' </summary>
        Private Sub ToOptimizedImmissionspoint(Optional LeftJustifiedText As Boolean = False)
            With Symbol
                .VectorShape = VectorShape.fritzingSMD

                .SymbolText = "´"
                .Fontname = "ESRI Geometric Symbols"
                ' Rotates the glyph by 45 degrees; the rotation is the same in the plain
                ' immission-point design.
                .RotationAngle = 45
                .Size = New SizeF(18, 18)
                .Outline = False

                .FillBrush = Brushes.Salmon
                .OutlinePen = New System.Drawing.Pen(Color.Salmon, 1)
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                ' This second assignment replaces Center, so the horizontal alignment follows the
                ' prefix field set in ApplyPointtypeDesign.
                .AlignHorizontal = TextJustifikationImportant

                .Font = New Font(StandardFontfamily, 9, FontStyle.Regular)
                .FillBrush = New SolidBrush(Color.DarkRed)
            End With

            With Box

                .Adjustment = Compass.NorthWest

                .FillBrush = New SolidBrush(Color.LightSalmon)
                .OutlinePen = New System.Drawing.Pen(Color.Salmon, 1)
                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Immission-point design: a rotated cyan glyph with a dark-cyan outline, bold dark-cyan
        ''' text, and a light-cyan circled box to the north-west.
        ''' </summary>
        Private Sub ToImmissionspoint(Optional LeftJustifiedText As Boolean = False)
            With Symbol
                .VectorShape = VectorShape.fritzingSMD

                .SymbolText = "´"
                .Fontname = "ESRI Geometric Symbols"
                .RotationAngle = 45
                .Size = New SizeF(18, 18)
                .Outline = False

                .FillBrush = Brushes.Cyan
                .OutlinePen = New System.Drawing.Pen(Color.DarkCyan, 1)
                .Fill = True
                .Outline = True
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                ' As in the optimized variant, the prefix-driven field overrides the Center set on
                ' the line above.
                .AlignHorizontal = TextJustifikationImportant

                .Font = New Font(StandardFontfamily, 9, FontStyle.Bold)
                .FillBrush = New SolidBrush(Color.DarkCyan)
            End With

            With Box

                .Adjustment = Compass.NorthWest

                .FillBrush = New SolidBrush(Color.LightCyan)
                .OutlinePen = New System.Drawing.Pen(Color.DarkCyan, 1)
                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Measuring-point design: a 20-unit dark-green glyph, bold dark-green text and a
        ''' pale-green circled box placed north-east.
        ''' </summary>
        Private Sub ToMeasuringpoint()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "ò"
                .Fontname = "Icon-Works"
                ' Visual Basic widens the integer Size to the SizeF that the other designs pass
                ' directly.
                .Size = New Size(20, 20)
                .Outline = False
                .RotationAngle = 0
                .Fill = True
                .FillBrush = Brushes.DarkGreen

            End With

            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center

                .Font = New Font(StandardFontfamily, 9, FontStyle.Bold)
                .FillBrush = New SolidBrush(Color.DarkGreen)
            End With

            With Box
                .Adjustment = Compass.NorthEast
                .FillBrush = New SolidBrush(Color.FromArgb(255, 204, 255, 204))
                .OutlinePen = New System.Drawing.Pen(Color.DarkGreen, 1)

                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
            End With

            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Emission-point design: a dark-magenta glyph with pink bold text on a dark-magenta
        ''' circled box placed south-west.
        ''' </summary>
        Private Sub ToEmissionpoint()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "S"
                .Fontname = "Bomb!"
                .Size = New Size(20, 20)
                .Outline = False
                .RotationAngle = 0
                .Fill = True
                .FillBrush = Brushes.DarkMagenta

            End With

            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center

                .Font = New Font(StandardFontfamily, 9, FontStyle.Bold)
                ' The three-argument FromArgb takes red, green and blue with full opacity. The
                ' four-argument calls elsewhere pass alpha first.
                .FillBrush = New SolidBrush(Color.FromArgb(255, 176, 222))
            End With

            With Box
                .Adjustment = Compass.SouthWest
                .FillBrush = New SolidBrush(Color.DarkMagenta)

                .OutlinePen = New System.Drawing.Pen(Color.DarkMagenta, 1)
                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
            End With

            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Installation ABP design: a 25-unit dark-magenta glyph with its box placed directly
        ''' south, pink bold text on dark magenta.
        ''' </summary>
        Private Sub ToInstallationABP()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "<"
                .Fontname = "Icon-Works"
                .RotationAngle = 0
                .Size = New SizeF(25, 25)
                .Outline = False

                .FillBrush = Brushes.DarkMagenta
                .OutlinePen = New System.Drawing.Pen(Color.White, 1)
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center

                .Font = New Font(StandardFontfamily, 9, FontStyle.Bold)
                .FillBrush = New SolidBrush(Color.FromArgb(255, 176, 222))
            End With

            With Box
                .Adjustment = Compass.South
                .FillBrush = New SolidBrush(Color.DarkMagenta)
                .OutlinePen = New System.Drawing.Pen(Color.DarkMagenta, 1)
                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Range design: a 6-unit glyph, pink bold text, and a dark-magenta circled box placed
        ''' north with 1-unit text padding.
        ''' </summary>
        Private Sub ToRangeSBP()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD
                .SymbolText = "º"
                .Fontname = "ESRI Geometric Symbols"
                .Size = New SizeF(6, 6)
                .Outline = False
                .FillBrush = Brushes.DarkMagenta
                .OutlinePen = New System.Drawing.Pen(Color.Black, 2)

                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .FillBrush = Brushes.DarkMagenta
                .Font = New Font(StandardFontfamily, 9, FontStyle.Bold)

                ' This pink brush replaces the dark-magenta one assigned above, so the label text
                ' is drawn in pink.
                .FillBrush = New SolidBrush(Color.FromArgb(255, 176, 222))
            End With

            With Box

                .Adjustment = Compass.North
                .FillBrush = New SolidBrush(Color.FromArgb(32, Color.LightCoral))
                ' This opaque dark magenta replaces the translucent coral fill on the previous
                ' line.
                .FillBrush = New SolidBrush(Color.DarkMagenta)
                .OutlinePen = New System.Drawing.Pen(Color.DarkMagenta, 1)

                .Fill = True

                .Outline = True
                .Shape = BoxShape.CircledBox
                .TextPadding = New Size(1, 1)
            End With
            Me.Shift = 30

        End Sub

        ''' <summary>
        ''' Zone design: a 5-unit glyph, 8-point text and a rounded circled box placed north-east
        ''' that is sized to fit the text.
        ''' </summary>
        Private Sub ToZone()
            With Symbol
                .VectorShape = VectorShape.fritzingSMD


                .SymbolText = "#"
                .Fontname = "ESRI Geometric Symbols"
                .Size = New SizeF(5, 5)
                .FillBrush = Brushes.DarkMagenta
                .Fill = True
                .Outline = False
            End With
            With Label
                .AlignHorizontal = StringAlignment.Center
                .AlignVertical = StringAlignment.Center
                .FillBrush = Brushes.DarkMagenta

                ' The Font constructor without a style argument gives a regular font.
                .Font = New Font(StandardFontfamily, 8)
            End With

            With Box

                .Adjustment = Compass.NorthEast
                ' An alpha of 32 out of 255 would make this coral mostly transparent, but the
                ' FillBrush assignment at the end of the block replaces it.
                .FillBrush = New SolidBrush(Color.FromArgb(32, Color.LightCoral))
                .OutlinePen = New System.Drawing.Pen(Color.DarkMagenta, 1)
                .SizeFollowsText = True
                .Fill = True
                .Outline = True
                .Shape = BoxShape.CircledBox
                ' Sets a frame radius of 3 together with the circled shape; this is the only
                ' design that sets FrameRadius.
                .FrameRadius = 3
                ' Being the last FillBrush assignment in the block, this pink is the box fill that
                ' remains.
                .FillBrush = New SolidBrush(Color.FromArgb(255, 176, 222))
            End With
            Me.Shift = 30
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Symbol part of a map label; it adds nothing to DrawLabelSymbol beyond a public parameterless
    ''' constructor.
    ''' </summary>
    Public Class MapLabelSymbol
        Inherits DrawLabelSymbol
        Public Sub New()

        End Sub

    End Class

    ''' <summary>
    ''' Text part of a map label; it adds nothing to DrawLabelText beyond a public parameterless
    ''' constructor.
    ''' </summary>
    Public Class MapLabelText
        Inherits DrawLabelText
        Public Sub New()

        End Sub

    End Class

End Namespace
