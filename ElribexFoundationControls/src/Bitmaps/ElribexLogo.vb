' Builds logo shapes as GraphicsPath lists in bitmap coordinates and turns them into bitmaps or an
' icon. Each Path_ function takes shapes from Elements and applies, in order, a scale proportional
' to the target size, a rotation held in Scaler and a translation to the centre. The BMP_
' functions pass those lists with a pen, brush and scaling definition to Elements.ScaleBMP. The
' GetDesigned functions instead describe a one-form BitmapDefinition with a predefined colour
' theme and let Elements.GenerateBitmap render it.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Basics.Company.Colors

Namespace Elribex.Foundation.Controls.Bitmaps
    Public MustInherit Class ElribexLogo
#Region "Designer"
        ''' <summary>
        ''' The icon is made from a handle on the bitmap and then cloned, so the returned Icon does
        ''' not depend on tmp or bmp, both disposed when their Using blocks end.
        ''' </summary>
        Public Shared Function GetDesignedICO_ElribexLogo(ByVal iconSize As Integer) As System.Drawing.Icon
            Using bmp As Bitmap = GetDesignedBMP_ElribexLogo(iconSize)
                Using tmp As System.Drawing.Icon = System.Drawing.Icon.FromHandle(bmp.GetHicon)
                    Return CType(tmp.Clone, System.Drawing.Icon)
                End Using
            End Using
        End Function

#End Region
#Region "CC"
        Public Shared Function Path_ElribexC(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix
            Dim cPath As GraphicsPath = Elements.ElribexC

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            ' Scaling by w/200 and then translating by half the size maps design coordinates
            ' -100..100 onto 0..w: for w = h = 64 the point (100, 0) becomes (32, 0) and then (64,
            ' 32). Translating last keeps the offset from being scaled.
            cPath.Transform(Transformator)
            cPath.Transform(Scaler)
            cPath.Transform(Rotator)

            outputPaths.Add(cPath)
            Return outputPaths
        End Function
        Public Shared Function Path_CWithArrow(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim cPath As GraphicsPath = Elements.ElribexC
            Dim arrowPath As GraphicsPath = Elements.Arrow
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            cPath.Transform(Transformator)
            cPath.Transform(Scaler)
            cPath.Transform(Rotator)
            outputPaths.Add(cPath)
            ' Reset is needed because Scale multiplies into the existing matrix; without it the
            ' arrow would get w/200 times w/400. The arrow ends at half the scale of the C, on the
            ' same centre.
            Transformator.Reset()
            Transformator.Scale(w / 400, h / 400)
            arrowPath.Transform(Transformator)
            arrowPath.Transform(Scaler)
            arrowPath.Transform(Rotator)
            outputPaths.Add(arrowPath)
            Return outputPaths
        End Function
        Public Shared Function Path_Arrow(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim arrowPath As GraphicsPath = Elements.Arrow
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            ' Reset discards the w/200 scale set just before, so only the w/400 scale and the
            ' centring translation reach the arrow, matching its size in Path_CWithArrow.
            Transformator.Reset()
            Transformator.Scale(w / 400, h / 400)
            arrowPath.Transform(Transformator)
            arrowPath.Transform(Scaler)
            arrowPath.Transform(Rotator)
            outputPaths.Add(arrowPath)
            Return outputPaths
        End Function
        ''' <summary>
        ''' Returns two concentric copies of the same shape, the second at half the scale of the
        ''' first.
        ''' </summary>
        Public Shared Function Path_CCLogo(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix
            Dim cPath As GraphicsPath = Elements.ElribexC
            Dim cPath2 As GraphicsPath = Elements.ElribexC

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            cPath.Transform(Transformator)
            cPath.Transform(Scaler)
            cPath.Transform(Rotator)

            Transformator.Reset()
            Transformator.Scale(w / 400, h / 400)
            cPath2.Transform(Transformator)
            cPath2.Transform(Scaler)
            cPath2.Transform(Rotator)

            outputPaths.Add(cPath)
            outputPaths.Add(cPath2)

            Return outputPaths
        End Function
        Public Shared Function Path_CCAvatar(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)

            Dim outputPaths As New List(Of GraphicsPath)
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix
            Dim cPath As GraphicsPath = Elements.ElribexC
            Dim cPath2 As GraphicsPath = Elements.ElribexC
            Dim bPath As GraphicsPath

            ' Scaler here is a 90-degree rotation about the origin, applied between scaling and
            ' translation so both C shapes turn about their own design origin before being moved.
            Scaler.Rotate(90.0F)

            Dim s As Single = 0


            If w > 40 Then
                s = 1 / 4
            Else
                s = 1 / 4
            End If

            ' The two translations add up to (w/2, s*h/2), so with s = 1/4 on a 64 x 64 bitmap the
            ' shapes are centred at (32, 8) and design units of ±100 reach ±8 pixels, keeping them
            ' within the top 16 rows.
            Transformator.Scale(w / 200 * s, h / 200 * s)
            Rotator.Translate(w / 2, h / 2)
            Rotator.Translate(0.0F, -h / 2 + s * h / 2)

            cPath.Transform(Transformator)
            cPath.Transform(Scaler)
            cPath.Transform(Rotator)

            ' Scale multiplies into the existing matrix and VB's / gives 0.5 here, so cPath2 gets
            ' half the quarter scale, w/1600, with the same rotation and centre as cPath.
            Transformator.Scale(1 / 2, 1 / 2)
            cPath2.Transform(Transformator)
            cPath2.Transform(Scaler)
            cPath2.Transform(Rotator)

            Dim points As List(Of PointF) = Nothing

            ' The remaining shapes use pixel coordinates; the rectangle is w/4 wide and covers the
            ' middle third of the height, for w = h = 48 from (18, 16) to (30, 32).
            Dim bodyLine As Single = 2 * h / 3
            Dim bodyTop As Single = h / 3

            Dim centerX As Single = w / 2.0F

            bPath = New GraphicsPath

            Dim bodyRect As New RectangleF(centerX - w / 8, bodyTop, w / 4, h / 3)
            bPath.AddRectangle(bodyRect)

            points = New List(Of PointF)
            ' Each lower quadrilateral runs from a rectangle side at bodyLine down to the last row
            ' h - 1, is w/16 wide at the bottom and meets centerX at bodyLine; the second mirrors
            ' the first.
            points.Add(New PointF(centerX - w / 8, bodyLine))
            points.Add(New PointF(centerX - w / 8, h - 1))
            points.Add(New PointF(centerX - w / 8 + w / 16, h - 1))
            points.Add(New PointF(centerX, bodyLine))
            bPath.AddPolygon(points.ToArray)

            points = New List(Of PointF)
            points.Add(New PointF(centerX + w / 8, bodyLine))
            points.Add(New PointF(centerX + w / 8, h - 1))
            points.Add(New PointF(centerX + w / 8 - w / 16, h - 1))
            points.Add(New PointF(centerX, bodyLine))
            bPath.AddPolygon(points.ToArray)

            points = New List(Of PointF)
            ' The side quadrilaterals lie outside the rectangle from bodyTop to bodyLine, w/16
            ' wide at the top and w/16 - w/48 = w/24 wide at bodyLine; the second mirrors the
            ' first.
            points.Add(New PointF(centerX - w / 8 - w / 16, bodyTop))
            points.Add(New PointF(centerX - w / 8 - w / 16, bodyLine))
            points.Add(New PointF(centerX - w / 8 - w / 48, bodyLine))
            points.Add(New PointF(centerX - w / 8, bodyTop))
            bPath.AddPolygon(points.ToArray)

            points = New List(Of PointF)
            points.Add(New PointF(centerX + w / 8 + w / 16, bodyTop))
            points.Add(New PointF(centerX + w / 8 + w / 16, bodyLine))
            points.Add(New PointF(centerX + w / 8 + w / 48, bodyLine))
            points.Add(New PointF(centerX + w / 8, bodyTop))
            bPath.AddPolygon(points.ToArray)

            points = New List(Of PointF)

            ' The Bezier joins the outer top corners of the side shapes with both control points
            ' h/9 above bodyTop, so it bulges upward; for w = h = 48 it runs from (33, 16) to (15,
            ' 16) with controls at y of about 10.7.
            Dim p1 As PointF = New PointF(centerX + w / 8 + w / 16, bodyTop)
            Dim p2 As PointF = New PointF(centerX + w / 8 + w / 16, bodyTop - h / 9)
            Dim p3 As PointF = New PointF(centerX - w / 8 - w / 16, bodyTop - h / 9)
            Dim p4 As PointF = New PointF(centerX - w / 8 - w / 16, bodyTop)

            bPath.AddBezier(p1, p2, p3, p4)

            outputPaths.Add(cPath)
            outputPaths.Add(cPath2)
            outputPaths.Add(bPath)

            Return outputPaths

        End Function
        ''' <summary>
        ''' The BMP_ wrappers differ only in which Path_ function they call; each converts the
        ''' integer size to Single for the path builder and Elements.ScaleBMP.
        ''' </summary>
        Public Shared Function BMP_CCLogo(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_CCLogo(w, h)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function
        Public Shared Function BMP_ElribexC(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_ElribexC(w, h)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function
        Public Shared Function BMP_CCWithArrow(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_CWithArrow(w, h)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function
        Public Shared Function BMP_CCAvatar(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_CCAvatar(w, h)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function
        Public Shared Function BMP_Arrow(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapDefinitionScaling) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_Arrow(w, h)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function

#End Region
#Region "ElribexLogo"
        ''' <summary>
        ''' Builds a transparent, square, Elribex-theme definition with a single filled logo form.
        ''' </summary>
        Public Shared Function GetDesignedBMP_ElribexLogo(ByVal Size As Integer) As Bitmap
            Dim bd As New BitmapDefinition

            bd.BackgroundTransparent = True
            bd.ColorTheme = New ColorTheme(PredefinedColorThemeNames.Elribex)
            bd.ColorThemeImportant = True
            bd.Height = Size
            bd.Width = Size

            Dim newIndex As Integer = bd.AddNewForm()

            ' Children(1) is addressed right after AddNewForm, so this relies on the first added
            ' form being at index 1.
            bd.Children(1).FormFill = True
            bd.Children(1).Form = FormEnumeration.Elribex_Logo_CC

            Return Elements.GenerateBitmap(bd, -1, Size, Size, Nothing)
        End Function
        ''' <summary>
        ''' Same one-form definition as GetDesignedBMP_ElribexLogo but with the C-with-arrow form,
        ''' turned by RotationAngle through the child's FormRotation; the default of 0 leaves it
        ''' unrotated.
        ''' </summary>
        Public Shared Function GetDesignedBMP_CCWithArrow(ByVal Size As Integer, Optional ByVal RotationAngle As Single = 0.0F) As Bitmap
            Dim bd As New BitmapDefinition

            bd.BackgroundTransparent = True
            bd.ColorTheme = New ColorTheme(PredefinedColorThemeNames.Elribex)
            bd.ColorThemeImportant = True
            bd.Height = Size
            bd.Width = Size

            Dim newIndex As Integer = bd.AddNewForm()

            bd.Children(1).FormFill = True
            bd.Children(1).Form = FormEnumeration.Elribex_C_Arrow
            bd.Children(1).FormRotation = RotationAngle

            Return Elements.GenerateBitmap(bd, -1, Size, Size, Nothing)
        End Function
#End Region
    End Class
End Namespace
