' Builds vector shapes around the origin, as GraphicsPath figures or as point lists, and renders
' layered bitmaps from a BitmapDefinition. GenerateBitmap paints the background first. Then, for
' each child, it builds a pen and a brush from the colour theme and has a shape-specific renderer
' draw that child into its own full-size bitmap. It draws that bitmap onto the main image at the
' origin. ScaleBMP is a drawing step for paths: it transforms them in place, fills and outlines
' them, then mirrors the finished bitmap. The point-list helpers return new lists, except Close,
' which appends to the list it is given.
Imports System.Windows
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports Elribex.Foundation.Basics.Drawing


Namespace Elribex.Foundation.Controls.Bitmaps
  Public MustInherit Class Elements


    ''' <summary>
    ''' Returns "Form: " followed by a German label for the form. An integer cast to FormEnumeration
    ''' that matches no case returns just the prefix.
    ''' </summary>
    Public Shared Function GetDescriptionOfForm(ByVal Form As FormEnumeration) As String
      Dim res As String = "Form: "

      Select Case Form
        Case FormEnumeration.none
          res &= "keine"

        Case FormEnumeration.Elribex_Logo_CC
          res &= "Elribex Logo CC"

        Case FormEnumeration.Elribex_C_Arrow
          res &= "Elribex C mit Pfeil"

        Case FormEnumeration.Elribex_Avatar_Basic
          res &= "Elribex Avatar Grundhaltung"

        Case FormEnumeration.Windrose
          res &= "Windrose"

        Case FormEnumeration.Elribex_C
          res &= "Elribex C"

        Case FormEnumeration.Arrow
          res &= "Pfeil"
      End Select

      Return res
    End Function

    ''' <summary>
    ''' Builds a 100 by 100 square centred on the origin (SimpleRadius 20 gives edges at ±50). Each
    ''' flag set in Rounding adds an ellipse centred on that edge. For Top, the ellipse spans x
    ''' -50..50 and y -70..-30, so it bulges 20 beyond the edge. With Rounding.none, the result is
    ''' the plain square.
    ''' </summary>
    Public Shared Function RectangleWithCircleEnds(ByVal Rounding As Bitmaps.Rounding) As GraphicsPath
      Dim SimpleRadius As Single = 20.0F
      Dim P As New GraphicsPath
      Dim R As New RectangleF(-SimpleRadius * 2.5F, -SimpleRadius * 2.5F, 5.0F * SimpleRadius, 5.0F * SimpleRadius)
      Dim R1 As New RectangleF
      P.StartFigure()
      P.AddRectangle(R)
      ' Winding fill makes the overlapping square and ellipses fill as one union; Alternate fill
      ' would leave the overlaps empty.
      P.FillMode = Drawing2D.FillMode.Winding
      If Rounding.HasFlag(Bitmaps.Rounding.Top) Then
        R1 = New RectangleF(-SimpleRadius * 2.5F, -SimpleRadius * 2.5F - SimpleRadius, 5.0F * SimpleRadius, 2.0F * SimpleRadius)
        P.AddEllipse(R1)
      End If
      If Rounding.HasFlag(Bitmaps.Rounding.Bottom) Then
        R1 = New RectangleF(-SimpleRadius * 2.5F, SimpleRadius * 2.5F - SimpleRadius, 5.0F * SimpleRadius, 2.0F * SimpleRadius)
        P.AddEllipse(R1)
      End If
      If Rounding.HasFlag(Bitmaps.Rounding.Left) Then
        R1 = New RectangleF(-SimpleRadius * 2.5F - SimpleRadius, -SimpleRadius * 2.5F, 2.0F * SimpleRadius, 5.0F * SimpleRadius)
        P.AddEllipse(R1)
      End If
      If Rounding.HasFlag(Bitmaps.Rounding.Right) Then
        R1 = New RectangleF(SimpleRadius * 2.5F - SimpleRadius, -SimpleRadius * 2.5F, 2.0F * SimpleRadius, 5.0F * SimpleRadius)
        P.AddEllipse(R1)
      End If
      P.CloseAllFigures()

      Return P
    End Function

    ''' <summary>
    ''' Builds a closed C-shaped band, open towards +x. The outer arc has radius 100 and runs from
    ''' 24° to 336°. The inner arc has radius 70, and its end angles are chosen so that both cut
    ''' ends are horizontal lines.
    ''' </summary>
    Public Shared Function ElribexC() As GraphicsPath
      Dim G As New GraphicsPath
      Dim P1 As New GraphicsPath
      Dim R_Circle As Single = 100.0F
      Dim A1 As Single = 24       ' Winkel zwischen Strahl und x-Achse (Grad)
      Dim A2 As Single = 360 - A1
      Dim R As New RectangleF(-R_Circle, -R_Circle, 2 * R_Circle, 2 * R_Circle)

      P1.StartFigure()
      P1.AddArc(R, A1, A2 - A1)
      Dim P2 As New GraphicsPath
      Dim R2 As Single = 70

      ' l is the half-height of the opening: 100·sin 24° ≈ 40.67. asin(40.67/70) ≈ 35.5° puts the
      ' inner arc's ends at the same y, so the inner arc runs from 324.5° back to 35.5° (sweep
      ' -289°).
      Dim l As Double = R_Circle * Math.Sin(A1 / 180 * Math.PI)
      Dim ri As Single = CSng(Math.Asin(l / R2))
      Dim q As Single = CSng(2 * Math.PI - ri)
      Dim rd As Single = CSng(ri * 180 / Math.PI)
      Dim qd As Single = CSng(q * 180 / Math.PI)
      R = New RectangleF(-R2, -R2, 2 * R2, 2 * R2)
      P2.StartFigure()
      P2.AddArc(R, qd, -(qd - rd))

      G.AddPath(P1, False)
      ' Connecting the reversed inner arc to the outer arc's end, then closing, yields one figure:
      ' outer arc, lower cut, inner arc, upper cut.
      G.AddPath(P2, True)
      G.CloseFigure()

      Return G
    End Function

    ''' <summary>
    ''' Returns two separate figures. The shaft rectangle spans x -110..90 and y -25..25 (hw is the
    ''' half-width). The triangular head has its tip at (200, 0) and its base at x = 117, reaching
    ''' ±70 (fh).
    ''' </summary>
    Public Shared Function Arrow() As GraphicsPath
      Dim hw As Single = 25
      Dim fh As Single = 70
      Dim lx As Single = 117

      Dim G As New GraphicsPath
      Dim R As New RectangleF(-110, -hw, 200, 2 * hw)
      G.StartFigure()
      G.AddRectangle(R)
      G.CloseFigure()

      Dim A As New GraphicsPath
      A.StartFigure()
      A.AddLine(200, 0, lx, fh)
      A.AddLine(lx, fh, lx, -fh)
      A.CloseFigure()

      G.AddPath(A, False)

      Return G
    End Function

    ''' <summary>
    ''' Starts with a right triangle with corners (0,0), (a,0) and (0,100), where a is 50, or -50
    ''' when P is True. A copy rotated 180° is added. Then both are copied, rotated 90° and added,
    ''' giving four half-wedges, one along each axis direction. P chooses the side of each axis they
    ''' lie on.
    ''' </summary>
    Public Shared Function CompassHalfWedge(ByVal P As Boolean) As GraphicsPath
      Dim G As New GraphicsPath
      Dim a As Single = 50
      Dim b As Single = 100

      If P Then
        a = -a
      End If

      Dim M As New Drawing2D.Matrix
      M.Rotate(180)

      G.StartFigure()
      G.AddLine(0, 0, a, 0)
      G.AddLine(a, 0, 0, b)
      G.CloseFigure()

      Dim HW As New GraphicsPath
      HW = G.Clone
      HW.Transform(M)
      G.AddPath(HW, False)

      ' This clone already holds both triangles, so the 90° copy doubles the figure count to four.
      HW = G.Clone
      M.Reset()
      M.Rotate(90)
      HW.Transform(M)
      G.AddPath(HW, False)

      Return G
    End Function

    ''' <summary>
    ''' A closed rectangle spanning x -70..-10 and y 0..20. Close gives it five points.
    ''' </summary>
    Public Shared Function FormElememt() As List(Of Vector)
      Dim Vecs As New List(Of Vector)

      Vecs.Add(New Vector(-70, 20))
      Vecs.Add(New Vector(-10, 20))
      Vecs.Add(New Vector(-10, 0))
      Vecs.Add(New Vector(-70, 0))

      Return Close(Vecs)
    End Function

    ''' <summary>
    ''' A closed band the full ±100 width, spanning y 60..100.
    ''' </summary>
    Public Shared Function MenuRect() As List(Of Vector)
      Dim Vecs As New List(Of Vector)

      Vecs.Add(New Vector(-100, 100))
      Vecs.Add(New Vector(100, 100))
      Vecs.Add(New Vector(100, 60))
      Vecs.Add(New Vector(-100, 60))

      Return Close(Vecs)
    End Function

    ''' <summary>
    ''' The closed ±100 square.
    ''' </summary>
    Public Shared Function Frame() As List(Of Vector)
      Dim Vecs As New List(Of Vector)

      Vecs.Add(New Vector(-100, -100))
      Vecs.Add(New Vector(-100, 100))
      Vecs.Add(New Vector(100, 100))
      Vecs.Add(New Vector(100, -100))

      Return Close(Vecs)
    End Function

    ''' <summary>
    ''' An isosceles triangle with base from -30 to 30 and tip at y = 100. Close is not called, so
    ''' the first point is not repeated.
    ''' </summary>
    Public Shared Function CompassWedge() As List(Of Vector)
      Dim Vecs As New List(Of Vector)

      Vecs.Add(New Vector(-30, 0))
      Vecs.Add(New Vector(+30, 0))
      Vecs.Add(New Vector(0, +100))

      Return Vecs
    End Function

    ''' <summary>
    ''' Eight points alternating between tips at distance 100 on the axes and inner corners at (±30,
    ''' ±30). After Close, the list holds nine points.
    ''' </summary>
    Public Shared Function CompassStar() As List(Of Vector)
      Dim Vecs As New List(Of Vector)

      Vecs.Add(New Vector(-100, 0))
      Vecs.Add(New Vector(-30, -30))
      Vecs.Add(New Vector(0, -100))
      Vecs.Add(New Vector(+30, -30))
      Vecs.Add(New Vector(+100, 0))
      Vecs.Add(New Vector(+30, +30))
      Vecs.Add(New Vector(0, +100))
      Vecs.Add(New Vector(-30, +30))

      Return Close(Vecs)
    End Function

    ''' <summary>
    ''' Appends the first point to the same list and returns it, so calling this twice repeats the
    ''' point twice. On an empty list, First throws.
    ''' </summary>
    Public Shared Function Close(ByVal P As List(Of Vector)) As List(Of Vector)
      P.Add(P.First)
      Return P
    End Function

    ''' <summary>
    ''' Adds ShiftVector to each point. The result goes into a new list, and the input is unchanged.
    ''' </summary>
    Public Shared Function Shift(ByVal ShiftVector As Vector, ByVal P As List(Of Vector)) As List(Of Vector)
      Dim Res As New List(Of Vector)
      For Each V As Vector In P
        Res.Add(V + ShiftVector)
      Next
      Return Res
    End Function

    ''' <summary>
    ''' Scales each axis independently about the origin. Negative factors mirror.
    ''' </summary>
    Public Shared Function Scale(ByVal FactorX As Double, ByVal FactorY As Double, ByVal P As List(Of Vector)) As List(Of Vector)
      Dim Res As New List(Of Vector)
      For Each V As Vector In P
        Res.Add(New Vector(V.X * FactorX, V.Y * FactorY))
      Next
      Return Res
    End Function

    ''' <summary>
    ''' Rotates each point about Center. With the formulas below, 90° maps (100, 0) to (0, -100).
    ''' </summary>
    Public Shared Function Rotate(ByVal AngleDegree As Double, ByVal P As List(Of Vector), Optional ByVal Center As Vector = Nothing) As List(Of Vector)

      Dim a As Double = AngleDegree / 180 * Math.PI
      Dim c As Double = Math.Cos(a)
      Dim s As Double = Math.Sin(a)

      ' Omitting Center gives Nothing, which is treated as the origin.
      If Center = Nothing Then Center = New Vector(0, 0)

      Dim Res As New List(Of Vector)
      For Each V As Vector In P
        Dim V1 As Vector = V - Center
        Dim V2 As New Vector
        ' Each rotated coordinate passes through Single, so results keep only single precision.
        V2.X = CSng(c * V1.X + s * V1.Y) + Center.X
        V2.Y = CSng(-s * V1.X + c * V1.Y) + Center.Y
        Res.Add(V2)
      Next

      Return Res
    End Function


    ''' <summary>
    ''' Returns a Graphics set up for anti-aliased, high-quality drawing on a cleared, transparent
    ''' bitmap. The caller must dispose it.
    ''' </summary>
    Public Shared Function GraphicContext(ByVal BMP As Bitmap) As Graphics
      Dim G As Graphics = Graphics.FromImage(BMP)

      G.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
      G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
      G.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
      G.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
      G.Clear(Color.Transparent)

      Return G
    End Function

    ''' <summary>
    ''' Draws Paths into a new bitmap of the given size. The paths are transformed in place, so
    ''' callers see the changed coordinates afterwards. The caller keeps ownership of OutlinePen and
    ''' FillBrush.
    ''' </summary>
    Public Shared Function ScaleBMP(ByVal Paths As List(Of GraphicsPath), ByVal TheWidth As Single, ByVal TheHeight As Single, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
      ' The size is rounded to whole pixels first, so the bitmap and the transform centre use the
      ' same numbers.
      Dim TheWidthI As Integer = CInt(TheWidth)
      Dim TheHeightI As Integer = CInt(TheHeight)
      Dim Width As Single = CSng(TheWidthI)
      Dim Height As Single = CSng(TheHeightI)

      Dim BMP As New Bitmap(TheWidthI, TheHeightI)
      Dim G As Graphics = GraphicContext(BMP)
      Dim MS As New Matrix
      Dim MT As New Matrix
      Dim MR As New Matrix

      MT.Reset()
      ' The shift is a fraction of the bitmap size. For example, FormShiftX 0.1 on a 200-pixel
      ' width moves paths 20 pixels right.
      MT.Translate(Scaling.FormShiftX * Width, Scaling.FormShiftY * Height)
      MR.Reset()
      MR.RotateAt(Scaling.FormRotation, New PointF(Width / 2, Height / 2))
      MS.Reset()
      MS.Scale(Scaling.FormScale, Scaling.FormScale * Scaling.FormHeightFactor)

      ' Per path, the steps run in this order: scale about the bitmap centre, rotate about the
      ' centre, then shift. For a 200×200 bitmap with FormScale 0.5, (200, 100) becomes (150,
      ' 100), while the centre (100, 100) stays put. FormHeightFactor scales only y.
      For Each Path As GraphicsPath In Paths
        Dim M1 As New Matrix
        M1.Translate(-Width / 2, -Height / 2)
        Path.Transform(M1)
        Path.Transform(MS)
        M1.Reset()
        M1.Translate(Width / 2, Height / 2)
        Path.Transform(M1)
        Path.Transform(MR)
        Path.Transform(MT)
        M1.Dispose()
      Next

      If Scaling.FormFill Then
        For Each Path As GraphicsPath In Paths
          ' A linear gradient is rebuilt for each path, across that path's own bounds, from its
          ' first to its last colour at FormGradientAngle. This makes the gradient follow each
          ' shape rather than the whole bitmap.
          If TypeOf FillBrush Is LinearGradientBrush Then
            Dim LGB As LinearGradientBrush = CType(FillBrush, LinearGradientBrush)
            Dim BO As New LinearGradientBrush(Path.GetBounds, LGB.LinearColors(0), LGB.LinearColors(LGB.LinearColors.Count - 1), Scaling.FormGradientAngle)
            G.FillPath(BO, Path)
            BO.Dispose()
          Else
            G.FillPath(FillBrush, Path)
          End If
        Next
      End If

      ' Outlines are drawn after all fills, so they lie on top.
      If Scaling.FormOutline Then
        For Each Path As GraphicsPath In Paths
          G.DrawPath(OutlinePen, Path)
        Next
      End If

      G.Dispose()
      MS.Dispose()
      MT.Dispose()
      MR.Dispose()

      ' Mirroring applies to the finished bitmap, so it also mirrors any shift. Flipping both axes
      ' equals a 180° rotation.
      If Scaling.FormFlipX AndAlso Scaling.FormFlipY Then
        BMP.RotateFlip(RotateFlipType.Rotate180FlipNone)
      Else
        If Scaling.FormFlipX Then
          BMP.RotateFlip(RotateFlipType.RotateNoneFlipX)
        End If
        If Scaling.FormFlipY Then
          ' Rotating 180° and then flipping X amounts to a vertical flip.
          BMP.RotateFlip(RotateFlipType.Rotate180FlipX)
        End If

      End If

      Return BMP
    End Function

    ''' <summary>
    ''' Copies each vector into a PointF, narrowing its coordinates to Single.
    ''' </summary>
    Public Shared Function VectorToPointF(ByVal P As List(Of Vector)) As PointF()

      Dim PL_List As New List(Of PointF)
      For Each V As Vector In P
        PL_List.Add(New PointF(V.X, V.Y))
      Next
      Return PL_List.ToArray

    End Function

    ''' <summary>
    ''' Returns Nothing when Definition is Nothing. ShowOnlyChild at its default of -1 draws every
    ''' child that passes the size check. A positive ShowOnlyChild draws just that child on a
    ''' transparent background. A value of 0 draws the background alone.
    ''' </summary>
    Public Shared Function GenerateBitmap(ByVal Definition As BitmapDefinition, Optional ByVal ShowOnlyChild As Integer = -1, Optional ByVal SpecialWidth As Integer = 0, Optional ByVal SpecialHeight As Integer = 0, Optional ByVal SpecialColorTheme As ColorTheme = Nothing) As Bitmap
      Dim BMP_Return As Bitmap = Nothing
      Dim BMP_1 As Bitmap = Nothing

      If Definition Is Nothing Then Return Nothing

      Dim CT As ColorTheme = Nothing
      ' A supplied theme is used only when the definition does not mark its own theme as
      ' important.
      If Not SpecialColorTheme Is Nothing AndAlso Not Definition.ColorThemeImportant Then
        CT = SpecialColorTheme
      Else
        CT = Definition.ColorTheme
      End If

      Dim Opaqueness As Integer = 255

      ' A positive SpecialWidth or SpecialHeight overrides the definition's size.
      Dim Width As Integer = IIf(SpecialWidth > 0, SpecialWidth, Definition.Width)
      Dim Height As Integer = IIf(SpecialHeight > 0, SpecialHeight, Definition.Height)
      Dim BMP_Main As New Bitmap(Width, Height)
      Dim G_Main As Graphics = GraphicContext(BMP_Main)

      If ShowOnlyChild > 0 OrElse Definition.BackgroundTransparent Then
        G_Main.Clear(Color.Transparent)
      Else
        ' Opaqueness is a percentage mapped to alpha 0..255. For example, 40 gives 102.
        Opaqueness = CInt(255 * Definition.BackgroundColorOpaqueness / 100)
        Dim BGC As Color = CT.GetThemeColor(Definition.BackgroundColor, Definition.ColorTransformation)
        BGC = Color.FromArgb(Opaqueness, BGC.R, BGC.G, BGC.B)
        G_Main.Clear(BGC)

        If Definition.ApplyBackgroundGradient Then
          Opaqueness = CInt(255 * Definition.BackgroundGradientOpaqueness / 100)
          Dim BGC2 As Color = CT.GetThemeColor(Definition.BackgroundGradientColor, Definition.ColorTransformation)
          BGC2 = Color.FromArgb(Opaqueness, BGC2.R, BGC2.G, BGC2.B)
          ' The gradient spans the whole bitmap and is painted over the background colour.
          Dim BR As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), BGC2, BGC, Definition.BackgroundGradientAngle)
          G_Main.FillRectangle(BR, New Rectangle(0, 0, Width, Height))
        End If
      End If


      ' The loop starts at index 1, so Children(0) is never drawn here.
      For i As Integer = 1 To Definition.Children.Count - 1
        If ShowOnlyChild < 0 OrElse i = ShowOnlyChild Then
          Dim Child As BitmapChildDefinition = Definition.Children(i)
          ' A child that is not explicitly selected appears only when both dimensions lie strictly
          ' between VisibleFromSize and VisibleUpToSize. With limits 16 and 256, a 32×32 bitmap
          ' shows the child but a 16×16 one does not.
          If i = ShowOnlyChild OrElse (Child.VisibleFromSize < Width AndAlso Child.VisibleUpToSize > Width AndAlso Child.VisibleFromSize < Height AndAlso Child.VisibleUpToSize > Height) Then

            Opaqueness = CInt(255 * Child.LineColorOpaqueness / 100)
            Dim OC As Color = CT.GetThemeColor(Child.OutlineColor, Definition.ColorTransformation)
            OC = Color.FromArgb(Opaqueness, OC.R, OC.G, OC.B)
            Dim OP As New Pen(OC, CSng(Child.OutlineLineWidth))
            OP.DashStyle = Child.LineStyle

            Opaqueness = CInt(255 * Child.FillColorOpaqueness / 100)
            Dim FC As Color = CT.GetThemeColor(Child.FillColor, Definition.ColorTransformation)
            FC = Color.FromArgb(Opaqueness, FC.R, FC.G, FC.B)
            Dim FB As Brush = Nothing
            ' A gradient takes precedence over a hatch pattern, which in turn takes precedence
            ' over a solid fill. A hatch leaves its background transparent.
            If Child.ApplyGradient Then
              Opaqueness = CInt(255 * Child.GradientColorOpaqueness / 100)
              Dim FC2 As Color = CT.GetThemeColor(Child.GradientColor, Definition.ColorTransformation)
              FC2 = Color.FromArgb(Opaqueness, FC2.R, FC2.G, FC2.B)
              FB = New LinearGradientBrush(New Rectangle(0, 0, Width, Height), FC, FC2, Child.FormGradientAngle)
            Else
              If Child.ApplyFillStyle Then
                FB = New HatchBrush(Child.FillStyle, FC, Color.Transparent)
              Else
                FB = New SolidBrush(FC)
              End If
            End If

            ' Predefined forms go to their own renderers, and none yields no image. Any other
            ' child is drawn through BitmapFromCharacter.
            If Child.IsPredefinedForm Then
              Select Case Child.Form
                Case FormEnumeration.none
                  BMP_1 = Nothing
                Case FormEnumeration.Arrow
                  BMP_1 = ElribexLogo.BMP_Arrow(Width, Height, OP, FB, Child)
                Case FormEnumeration.Elribex_C
                  BMP_1 = ElribexLogo.BMP_ElribexC(Width, Height, OP, FB, Child)
                Case FormEnumeration.Elribex_Logo_CC
                  BMP_1 = ElribexLogo.BMP_CCLogo(Width, Height, OP, FB, Child)
                Case FormEnumeration.Elribex_C_Arrow
                  BMP_1 = ElribexLogo.BMP_CCWithArrow(Width, Height, OP, FB, Child)
                Case FormEnumeration.Windrose
                  BMP_1 = Weather.BMP_Windrose(Width, Height, OP, FB, Child)
                Case FormEnumeration.Elribex_Avatar_Basic
                  BMP_1 = ElribexLogo.BMP_CCAvatar(Width, Height, OP, FB, Child)
              End Select
            Else
              BMP_1 = BitmapFromCharacter.BMP_Character(Width, Height, OP, FB, Child)
            End If

            ' Each child bitmap is composited at full size at the origin and then disposed, along
            ' with that child's pen and brush.
            If BMP_1 IsNot Nothing Then G_Main.DrawImage(BMP_1, 0, 0)
            If BMP_1 IsNot Nothing Then BMP_1.Dispose()
            ' Resetting here ensures that a Form value matching no case cannot draw the previous
            ' child's bitmap again.
            BMP_1 = Nothing
            OP.Dispose()
            FB.Dispose()

          End If
        End If
      Next

      G_Main.Dispose()

      ' Only a transparent-background definition goes through MakePNG. Other definitions return
      ' the drawn bitmap itself.
      If Definition.BackgroundTransparent Then
        BMP_Main = MakePNG(BMP_Main)
      End If

      Return BMP_Main

    End Function

    ''' <summary>
    ''' Returns a new image decoded from a PNG copy of bmp. When the lower-left pixel is fully
    ''' opaque, its colour is first made transparent throughout bmp.
    ''' </summary>
    Public Shared Function MakePNG(ByVal bmp As Bitmap) As Bitmap

      ' The stream is left open because an image loaded with Image.FromStream needs its stream for
      ' as long as the image lives.
      ' As on .NET, a lower-left pixel that is already transparent leaves the colours as they are;
      ' Mono would otherwise also clear every black pixel.
      If bmp.GetPixel(0, bmp.Height - 1).A = 255 Then bmp.MakeTransparent()
      Dim a As New System.IO.MemoryStream
      bmp.Save(a, Imaging.ImageFormat.Png)
      ' The stream is rewound so decoding starts at the PNG header that was just written.
      a.Position = 0

      Return Image.FromStream(a, True)

    End Function


  End Class
End Namespace
