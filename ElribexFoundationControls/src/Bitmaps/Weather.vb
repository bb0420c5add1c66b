' Builds a windrose from compass half wedges and renders it as two translucent layers. Each Path_
' function scales one half-wedge shape to the bitmap and rotates it 45 degrees. It then clones the
' wedge, turns the clone a further 45 degrees and moves both to the bitmap centre. BMP_Windrose
' renders the False-wedge pair and then the True-wedge pair through Elements.ScaleBMP with
' separate brushes and overlays the two bitmaps, the second on top.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms


Namespace Elribex.Foundation.Controls.Bitmaps
    Public MustInherit Class Weather


#Region "Windrose"
        Public Shared Function Path_Windrose_HalfP(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix
            Dim hw As New GraphicsPath
            hw.StartFigure()
            hw.AddPath(Elements.CompassHalfWedge(True), True)
            hw.CloseFigure()

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            Scaler.Rotate(45)
            hw.Transform(Transformator)
            hw.Transform(Scaler)
            ' The clone is taken after the first rotation, so hw2 ends at 90 degrees while hw
            ' stays at 45; cloning keeps the second rotation off hw. Translation comes last so
            ' both turn about the design origin, not the bitmap corner.
            Dim hw2 As GraphicsPath = DirectCast(hw.Clone, GraphicsPath)
            hw2.Transform(Scaler)

            hw.Transform(Rotator)
            hw2.Transform(Rotator)


            outputPaths.Add(hw)
            outputPaths.Add(hw2)
            Return outputPaths
        End Function
        Public Shared Function Path_Windrose_HalfN(ByVal w As Single, ByVal h As Single) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim Transformator As New Matrix
            Dim Rotator As New Matrix
            Dim Scaler As New Matrix
            Dim hw As New GraphicsPath
            hw.StartFigure()
            hw.AddPath(Elements.CompassHalfWedge(False), True)
            hw.CloseFigure()

            Rotator.Translate(w / 2, h / 2)
            Transformator.Scale(w / 200, h / 200)
            Scaler.Rotate(45)
            hw.Transform(Transformator)
            hw.Transform(Scaler)
            Dim hw2 As GraphicsPath = DirectCast(hw.Clone, GraphicsPath)
            hw2.Transform(Scaler)

            hw.Transform(Rotator)
            hw2.Transform(Rotator)

            outputPaths.Add(hw)
            outputPaths.Add(hw2)
            Return outputPaths
        End Function
        Public Shared Function BMP_Windrose(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Child As BitmapChildDefinition) As Bitmap
            Dim hpb As Brush = Nothing
            Dim w, h As Single
            w = Width
            h = Height

            Dim fc As Color = Child.Parent.ColorTheme.GetThemeColor(Child.FillColor, Child.Parent.ColorTransformation)
            ' The fill colour comes from the parent's theme with its alpha replaced by 128; the
            ' same OutlinePen outlines both layers.
            fc = Color.FromArgb(128, fc)

            If Child.ApplyFillStyle Then
                hpb = New HatchBrush(Child.FillStyle, fc, Color.Transparent)
            Else
                hpb = New SolidBrush(fc)
            End If

            Dim outputPaths As List(Of GraphicsPath) = Path_Windrose_HalfN(w, h)
            Dim NBelements As Bitmap = Elements.ScaleBMP(outputPaths, w, h, OutlinePen, hpb, Child)
            hpb.Dispose()

            outputPaths = Path_Windrose_HalfP(w, h)

            ' FromArgb(64, fc) keeps the RGB and replaces the alpha with 64, so the second pair is
            ' more transparent than the first.
            fc = Color.FromArgb(64, fc)

            If Child.ApplyFillStyle Then
                hpb = New HatchBrush(Child.FillStyle, fc, Color.Transparent)
            Else
                hpb = New SolidBrush(fc)
            End If
            Dim PBelements As Bitmap = Elements.ScaleBMP(outputPaths, w, h, OutlinePen, hpb, Child)
            hpb.Dispose()

            Dim output As New Bitmap(Width, Height)
            Dim g As Graphics = Graphics.FromImage(output)

            ' PBelements is drawn second, so its wedges lie over the first layer; the two
            ' intermediate bitmaps are disposed and the caller owns output.
            g.DrawImage(NBelements, 0, 0)
            g.DrawImage(PBelements, 0, 0)
            g.Dispose()
            NBelements.Dispose()
            PBelements.Dispose()

            Return output
        End Function

#End Region

    End Class
End Namespace
