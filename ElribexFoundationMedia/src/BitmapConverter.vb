Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Imports Elribex.Foundation.Basics

''' <summary>
''' The class has only shared members, and MustInherit prevents creating it with New.
''' </summary>
Public MustInherit Class BitmapConverter


   ''' <summary>
   ''' Fügt mehrere Bilder übereinander
   ''' </summary>
   ''' <param name="Pictures">Das zu schichtende Bild</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetBlendedPicture(ByVal Pictures() As Bitmap) As Bitmap
      Return GetBlendedPicture(Pictures, Nothing)
   End Function

   ''' <summary>
   ''' Fügt mehrere Bilder übereinander, achtet auf den Pixel-Versatz
   ''' </summary>
   ''' <param name="Pictures">Das zu schichtende Bild</param>
   ''' <param name="Shifts">Die Punktversätze bei den Bildern</param>
   ''' <param name="BackgroundColor">Die Hintergrundfarbe</param>
   ''' <param name="Width">Die Breite des Zielbildes</param>
   ''' <param name="Height">Die Höhe des zielbildes</param>
   Public Shared Function GetBlendedPicture(ByVal Pictures() As Bitmap, ByVal Shifts() As Size,
                                            Optional ByVal BackgroundColor As KnownColor = KnownColor.Transparent,
                                            Optional ByVal Width As Integer = -1, Optional ByVal Height As Integer = -1) As Bitmap
      Dim DisplayPicture As Bitmap = Nothing
      ' Nothing or an empty array returns Nothing.
      If IsArray(Pictures) Then
         Dim xShift As Integer = 0
         Dim yShift As Integer = 0

         For i = 0 To Pictures.Length - 1

            If IsArray(Shifts) Then
               ' When Shifts is shorter than Pictures, the remaining pictures keep the last
               ' shift read. An empty Size means no shift.
               If i < Shifts.Length Then
                  If Not Shifts(i).IsEmpty Then
                     xShift = Shifts(i).Width
                     yShift = Shifts(i).Height
                  Else
                     xShift = 0
                     yShift = 0
                  End If
               End If
            Else
               xShift = 0
               yShift = 0
            End If


            ' The first picture is drawn onto a canvas of Width by Height (or its own size)
            ' filled with BackgroundColor. Each later picture is layered over the result on a
            ' transparent canvas as large as the larger of the two. So Width and Height only
            ' affect the first layer, and content shifted beyond the canvas is cut off.
            If i = 0 Then
               DisplayPicture = GetBlendedPicture(Pictures(0), Nothing, BackgroundColor, Width, Height, -1, -1, xShift, yShift, 0, 0)
            Else
               DisplayPicture = GetBlendedPicture(DisplayPicture, Pictures(i), KnownColor.Transparent, -1, -1, -1, -1, 0, 0, xShift, yShift)
            End If

         Next

      End If
      Return DisplayPicture
   End Function

   ''' <summary>
   ''' Überlagert zwei Bilder, gewichtet optional die Alphas ihrer Übergänge und erlaubt einen Pixelversatz
   ''' </summary>
   ''' <param name="BackgroundPicture">Das Hintergrundbild</param>
   ''' <param name="ForegroundPicture">Das Vordergrundbild</param>
   ''' <param name="BackgroundColor">Die Farbe, die im Hintergrund genutzt wird</param>
   ''' <param name="Width">Die Breite des Zielbildes</param>
   ''' <param name="Height">Die Höhe des Zielbildes</param>
   ''' <param name="UsingAlphaOfBackground">Der Alpha des Hintergrundbildes</param>
   ''' <param name="UsingAlphaOfForeground">Der Alpha des Vordergrundbildes</param>
   ''' <param name="HorizontalShiftOfBackgroundPicture">Der horizontale Versatz des Hintergrundbilds</param>
   ''' <param name="VerticalShiftOfBackgroundPicture">Der vertikale Versatz des Hintergrundbilds</param>
   ''' <param name="HorizontalShiftOfForegroundPicture">Der horizontale Versatz des Vordergrundbilds</param>
   ''' <param name="VerticalShiftOfForegroundPicture">Der vertikale Versatz des Vordergrundbilds</param>
   ''' <returns>Das Zielbild mit den überlagerten Bildern</returns>
   Public Shared Function GetBlendedPicture(ByVal BackgroundPicture As Bitmap, ByVal ForegroundPicture As Bitmap,
                     Optional ByVal BackgroundColor As KnownColor = KnownColor.Transparent,
                     Optional ByVal Width As Integer = -1, Optional ByVal Height As Integer = -1,
                     Optional ByVal UsingAlphaOfBackground As Integer = -1, Optional ByVal UsingAlphaOfForeground As Integer = -1,
                     Optional ByVal HorizontalShiftOfBackgroundPicture As Integer = 0, Optional ByVal VerticalShiftOfBackgroundPicture As Integer = 0,
                     Optional ByVal HorizontalShiftOfForegroundPicture As Integer = 0, Optional ByVal VerticalShiftOfForegroundPicture As Integer = 0) As Bitmap


      Dim GfxTrg As Graphics = Nothing
      Dim BitmapTrg As Bitmap = Nothing
      Dim Bitmap1 As Bitmap = Nothing
      Dim Bitmap2 As Bitmap = Nothing

      Dim BothPicsNotNull As Boolean = (BackgroundPicture IsNot Nothing) And (ForegroundPicture IsNot Nothing)

      ' A value of -1 means the size is derived: the larger of both pictures, or the one that
      ' is present. If both pictures are Nothing and no size is given, no canvas is created and
      ' Nothing is returned.
      Dim NewWidth As Integer = Width
      Dim NewHeight As Integer = Height

      If BothPicsNotNull Then
         If NewWidth = -1 Then NewWidth = Math.Max(BackgroundPicture.Width, ForegroundPicture.Width)
         If NewHeight = -1 Then NewHeight = Math.Max(BackgroundPicture.Height, ForegroundPicture.Height)
      Else
         If BackgroundPicture IsNot Nothing Then
            If NewWidth = -1 Then NewWidth = BackgroundPicture.Width
            If NewHeight = -1 Then NewHeight = BackgroundPicture.Height
         End If
         If ForegroundPicture IsNot Nothing Then
            If NewWidth = -1 Then NewWidth = ForegroundPicture.Width
            If NewHeight = -1 Then NewHeight = ForegroundPicture.Height
         End If
      End If


      Dim ValidTargetPictureSize As Boolean = (NewWidth > 0) And (NewHeight > 0)
      If ValidTargetPictureSize Then
         BitmapTrg = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
         GfxTrg = Graphics.FromImage(BitmapTrg)
         GfxTrg.Clear(Color.FromKnownColor(BackgroundColor))
      End If

      If Not BackgroundPicture Is Nothing Then

         ' Pictures not in 32bppArgb are cloned to it so the alpha can be reset per pixel.
         If Not BackgroundPicture.PixelFormat = PixelFormat.Format32bppArgb Then
            Bitmap1 = BackgroundPicture.Clone(New Rectangle(0, 0, BackgroundPicture.Width, BackgroundPicture.Height), PixelFormat.Format32bppArgb)
         Else
            Bitmap1 = BackgroundPicture
         End If

         ' Only values from 0 to 255 override the alpha. The default -1 keeps each pixel's own
         ' alpha.
         If (UsingAlphaOfBackground >= 0) And (UsingAlphaOfBackground <= 255) Then
            Bitmap1 = GetPictureWithResetAlpha(Bitmap1, CByte(UsingAlphaOfBackground))
         End If

      End If

      If Not ForegroundPicture Is Nothing Then

         If Not ForegroundPicture.PixelFormat = PixelFormat.Format32bppArgb Then
            Bitmap2 = ForegroundPicture.Clone(New Rectangle(0, 0, ForegroundPicture.Width, ForegroundPicture.Height), PixelFormat.Format32bppArgb)
         Else
            Bitmap2 = ForegroundPicture
         End If

         If (UsingAlphaOfForeground >= 0) And (UsingAlphaOfForeground <= 255) Then
            Bitmap2 = GetPictureWithResetAlpha(Bitmap2, UsingAlphaOfForeground)
         End If

      End If

      ' The background is drawn first so the foreground covers it. Both are placed at their
      ' shift and clipped to the canvas.
      If GfxTrg IsNot Nothing Then
         If Bitmap1 IsNot Nothing Then
            GfxTrg.DrawImage(Bitmap1, New Rectangle(New Point(HorizontalShiftOfBackgroundPicture, VerticalShiftOfBackgroundPicture), Bitmap1.Size))
         End If
         If Bitmap2 IsNot Nothing Then
            GfxTrg.DrawImage(Bitmap2, New Rectangle(New Point(HorizontalShiftOfForegroundPicture, VerticalShiftOfForegroundPicture), Bitmap2.Size))
         End If
      End If

      Return BitmapTrg

   End Function

   ''' <summary>
   ''' Setzt den Alpha aller Pixel auf einen definierten Wert
   ''' </summary>
   ''' <param name="Picture">Das zu untersuchende Bild</param>
   ''' <param name="Alpha">Der neue Wert</param>
   ''' <returns>Das Bild</returns>
   Public Shared Function GetPictureWithResetAlpha(ByVal Picture As Bitmap, ByVal Alpha As Byte) As Bitmap
      Dim BitmapCopy As Bitmap
      ' The 32bppArgb copy makes each Integer one pixel with its alpha in byte 3. A picture
      ' already in that format is read as is but not altered, because the result is a new
      ' bitmap built from the copied values.
      If Not Picture.PixelFormat = PixelFormat.Format32bppArgb Then
         BitmapCopy = Picture.Clone(New Rectangle(0, 0, Picture.Width, Picture.Height), PixelFormat.Format32bppArgb)
      Else
         BitmapCopy = Picture
      End If

      Dim PixelValues As Integer() = GetPixelValuesAsIntegerArrayFromPicture(BitmapCopy)
      For i = 0 To PixelValues.Length - 1
         Dim Bytes() As Byte = BitConverter.GetBytes(PixelValues(i))
         Bytes(3) = Alpha
         PixelValues(i) = BitConverter.ToInt32(Bytes, 0)
      Next

      Return GetPictureFromPixelValueArray(PixelValues, BitmapCopy.Width, Picture.Height, BitmapCopy.PixelFormat)

   End Function

   ''' <summary>
   ''' Setzt die Transparenz aller Pixel auf einen definierten Wert
   ''' </summary>
   ''' <param name="Picture">Das Bild, welches geprüft wird</param>
   ''' <param name="Transparency">Die neue Transparenz zwischen 0 und 1</param>
   ''' <returns>Das Bild</returns>
   Public Shared Function GetPictureWithResetTransparency(ByVal Picture As Bitmap, ByVal Transparency As Single) As Bitmap
      If (Transparency >= 0) And (Transparency <= 1) Then
         ' Transparency 0 gives alpha 255 and 1 gives 0. A value of 0.5 gives 127.5, which the
         ' conversion to Byte rounds to 128. Values outside 0 to 1 return Nothing.
         Return GetPictureWithResetAlpha(Picture, 255 - (255 * Transparency))
      Else
         Return Nothing
      End If
   End Function

   ''' <summary>
   ''' Erstellt ein Duplikat eines Bildes (Processing-Collision)
   ''' </summary>
   ''' <param name="Picture">Das zu duplizierende Bild</param>
   ''' <param name="Section">Der Ausschnitt (wird nicht ausgewertet)</param>
   ''' <returns>Das duplizierte Bild</returns>
   Public Shared Function GetPictureCopy(ByVal Picture As Bitmap, ByVal Section As Rectangle) As Bitmap
      Dim CopiedPicture As Bitmap

      Try

         ' Section is not used. Any failure returns Nothing instead of throwing.
         CopiedPicture = New Bitmap(Picture)

      Catch ex As Exception

         CopiedPicture = Nothing

      End Try

      Return CopiedPicture
   End Function

   ''' <summary>
   ''' Erstellt eine Kopie eines Ausschnitts eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Section">Der Ausschnitt</param>
   ''' <param name="ClipSection">Wenn der Ausschnitt das Bild übersteigt, wird der Ausschnitt beschnitten (Standard: false)</param>
   ''' <returns>Ein Duplikat des Ausschnitts eines Bildes</returns>
   Public Shared Function GetPictureSectionCopy(ByVal Picture As Bitmap, ByVal Section As Rectangle, Optional ClipSection As Boolean = False) As Bitmap

      Dim CroppedPicture As Bitmap
      Dim ValidSection As New Rectangle(0, 0, Picture.Width, Picture.Height)


      Try

         ' Without ClipSection, the result has the picture's full size with the section drawn
         ' at the top left. With it, the result is the overlap of Section and the picture. No
         ' overlap gives a zero size, which the Bitmap constructor rejects, so Nothing is
         ' returned.
         If ClipSection Then ValidSection.Intersect(Section)

         CroppedPicture = New Bitmap(ValidSection.Width, ValidSection.Height)

         Dim Graphics1 As Graphics
         Graphics1 = Graphics.FromImage(CroppedPicture)
         Graphics1.DrawImage(Picture, New Rectangle(Point.Empty, If(ClipSection, ValidSection, Section).Size), If(ClipSection, ValidSection, Section), GraphicsUnit.Pixel)
         Graphics1.Dispose()


      Catch ex As Exception

         CroppedPicture = Nothing

      End Try

      Return CroppedPicture

   End Function

   ''' <summary>
   ''' Erstellt eine skalierte Kopie eines Ausschnitts eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Section">Der Ausschnitt</param>
   ''' <param name="Factor">Der Skalierungsfaktor</param>
   ''' <returns>Das Bild</returns>
   Public Shared Function GetScaledPictureSection(ByVal Picture As Bitmap, ByVal Section As Rectangle, ByVal Factor As Double) As Bitmap
      Dim CroppedPicture As Bitmap = GetPictureSectionCopy(Picture, Section, True)
      Return GetScaledPicture(CroppedPicture, Factor)
   End Function

   ''' <summary>
   ''' Erstellt eine skalierte Kopie eines Ausschnitts mit Ausrichtung auf den Mittelpunkt des Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="RelativeSectionPortion">Der relative Anteil des Ausschnitts (Zwischen 0 und 1)</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetScaledCenteredSectionOfPicture(ByVal Picture As Bitmap, ByVal RelativeSectionPortion As Double) As Bitmap

      Dim PicMid As Size = SimpleTools.GetHalfOfSize(Picture.Size)
      Dim CroppedSize As Size = New Size(Picture.Width * RelativeSectionPortion, Picture.Height * RelativeSectionPortion)
      Dim RegionStart As Point = New Point(SimpleTools.GetSizeDifference(PicMid, SimpleTools.GetHalfOfSize(CroppedSize)))
      Dim RegionTrg As Rectangle = New Rectangle(RegionStart, CroppedSize)

      Dim CroppedPicture As Bitmap = GetPictureSectionCopy(Picture, RegionTrg, True)
      ' Scaling by the inverse portion brings the section back to about the original size.
      ' Ceiling may add a pixel, which the fixed-size canvas below cuts off. Example: 200 by
      ' 100 at 0.5 gives a 100 by 50 section scaled by 2.
      CroppedPicture = GetScaledPicture(CroppedPicture, 1 / RelativeSectionPortion)

      Dim PicBmpOut As Bitmap = New Bitmap(Picture.Width, Picture.Height)
      Dim PictureGfx As Graphics = Graphics.FromImage(PicBmpOut)
      ' These settings affect only this 1:1 draw. The enlargement above uses the Graphics
      ' inside GetScaledPicture.
      PictureGfx.SmoothingMode = Drawing2D.SmoothingMode.None
      PictureGfx.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
      PictureGfx.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

      PictureGfx.DrawImage(CroppedPicture, 0, 0)
      PictureGfx.Dispose()

      Return PicBmpOut

   End Function


   ''' <summary>
   ''' Erstellt eine vergrößerte oder verkleinerte Kopie eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Factor">Der Skalierungsfaktor</param>
   ''' <returns>Das Bild</returns>
   Public Shared Function GetScaledPicture(ByVal Picture As Bitmap, ByVal Factor As Double) As Bitmap
      Return GetScaledPicture(Picture, Factor, Factor)
   End Function


   ''' <summary>
   ''' Erstellt eine vergrößerte oder verkleinerte Kopie eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="WidthFactor">Der horizontale Skalierungsfaktor</param>
   ''' <param name="HeightFactor">Der vertikale Skalierungsfaktor</param>
   ''' <returns>Das Bild</returns>
   Public Shared Function GetScaledPicture(ByVal Picture As Bitmap, ByVal WidthFactor As Double, ByVal HeightFactor As Double) As Bitmap
      If (WidthFactor > 0) And (HeightFactor > 0) Then
         Dim newHeight, newWidth As Integer
         Dim Transformation As New Drawing2D.Matrix

         ' Ceiling keeps any positive factor from producing a zero size: width 10 at factor
         ' 0.01 gives 0.1, which rounds up to 1. Factors of zero or below return Nothing, as
         ' does any exception while creating or drawing the target.
         newHeight = Math.Ceiling(HeightFactor * Picture.Height)
         newWidth = Math.Ceiling(WidthFactor * Picture.Width)

         Try
            Dim PictureTrg As Bitmap = New Bitmap(newWidth, newHeight)
            Dim Gfx = Graphics.FromImage(PictureTrg)

            Gfx.DrawImage(Picture, 0, 0, newWidth, newHeight)

            Return PictureTrg

         Catch ex As Exception

         End Try
      End If
      Return Nothing

   End Function


   ''' <summary>
   ''' Erstellt eine rotierte Kopie eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Angle">Der Rotationswinkel in Grad</param>
   ''' <param name="SizeOption">Die Option zur Größenanpassung</param>
   ''' <param name="BackgroundColor">Die Hintergrundfärbung</param>
   Public Shared Function GetRotatedPicture(ByVal Picture As Bitmap, ByVal Angle As Double, ByVal SizeOption As SizingOption, ByVal BackgroundColor As Color) As Bitmap
      Dim AngleInPI As Double = Math.PI / 180 * Angle
      Dim OldBmpHeight As Integer = Picture.Size.Height
      Dim OldBmpWidth As Integer = Picture.Size.Width


      Dim NewBmp As Bitmap = Picture.Clone(New Rectangle(New Point(0, 0), Picture.Size), PixelFormat.Format32bppArgb)

      Dim NewBmpWidth, NewBmpHeight As Integer

      ' The sizes come from the bounding box of the rotated picture: width |cos|·W + |sin|·H
      ' and height |cos|·H + |sin|·W. Example: 100 by 100 at 45 degrees gives 70.7 + 70.7,
      ' rounded up to 142.
      Select Case SizeOption
         Case BitmapConverter.SizingOption.PreserveSize

            NewBmpHeight = OldBmpHeight
            NewBmpWidth = OldBmpWidth

         Case BitmapConverter.SizingOption.PreserveHeight

            NewBmpHeight = OldBmpHeight
            NewBmpWidth = Math.Ceiling(Math.Abs(Math.Cos(AngleInPI) * OldBmpWidth) + Math.Abs(Math.Sin(AngleInPI) * OldBmpHeight))

         Case BitmapConverter.SizingOption.PreserveWidth

            NewBmpHeight = Math.Ceiling(Math.Abs(Math.Cos(AngleInPI) * OldBmpHeight) + Math.Abs(Math.Sin(AngleInPI) * OldBmpWidth))
            NewBmpWidth = OldBmpWidth

         Case BitmapConverter.SizingOption.Resize

            NewBmpHeight = Math.Ceiling(Math.Abs(Math.Cos(AngleInPI) * OldBmpHeight) + Math.Abs(Math.Sin(AngleInPI) * OldBmpWidth))
            NewBmpWidth = Math.Ceiling(Math.Abs(Math.Cos(AngleInPI) * OldBmpWidth) + Math.Abs(Math.Sin(AngleInPI) * OldBmpHeight))

      End Select

      Dim MidPointF As New PointF(NewBmpWidth / 2, NewBmpHeight / 2)

      Dim NewRotationMatrix As New Drawing2D.Matrix()
      ' 360 - Angle is a rotation by -Angle. GDI+ turns positive angles clockwise on screen, so
      ' a positive Angle turns the picture counterclockwise about the centre of the new canvas.
      NewRotationMatrix.RotateAt(360 - Angle, MidPointF)

      Dim NewPicture As Bitmap = New Bitmap(NewBmpWidth, NewBmpHeight)
      Dim Gfx = Graphics.FromImage(NewPicture)
      Gfx.Clear(BackgroundColor)
      Gfx.MultiplyTransform(NewRotationMatrix)
      ' The offsets centre the original on the new canvas before the transform applies. With
      ' PreserveSize the rotated corners are cut off.
      Gfx.DrawImage(NewBmp, New Rectangle(New Point((NewBmpWidth - OldBmpWidth) / 2, (NewBmpHeight - OldBmpHeight) / 2), NewBmp.Size))
      Gfx.Dispose()

      Return NewPicture

   End Function


   ''' <summary>
   ''' Erstellt eine rotierte Kopie eines Bildes
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Angle">Der Rotationswinkel in Grad</param>
   ''' <param name="SizeOption">Die Option zur Größenanpassung (Standard: Originalgröße wird erhalten)</param>
   ''' <param name="BackgroundColor">Die Background-Farbe (Standard: Transparent)</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetRotatedPicture(ByVal Picture As Bitmap, ByVal Angle As Double, Optional ByVal SizeOption As SizingOption = SizingOption.PreserveSize, Optional ByVal BackgroundColor As KnownColor = KnownColor.Transparent) As Bitmap
      Return GetRotatedPicture(Picture, Angle, SizeOption, Color.FromKnownColor(BackgroundColor))
   End Function


   ''' <summary>
   ''' Liest die Farbwerte der Pixel in ein Integer-Array aus
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <returns>Ein Integer-Array</returns>
   Public Shared Function GetPixelValuesAsIntegerArrayFromPicture(ByVal Picture As Bitmap) As Integer()

      If Picture IsNot Nothing Then
         Dim PixelFormat = Picture.PixelFormat
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, Picture.Width, Picture.Height)
         ' The bits are locked in the picture's own format, so the values follow that format's
         ' raw memory layout. UnlockBits must follow before the bitmap is used again.
         Dim BitmapInfo As BitmapData = Picture.LockBits(sourceRectangle, ImageLockMode.ReadOnly, PixelFormat)
         ' Math.Abs covers bottom-up bitmaps with a negative Stride. The count includes row
         ' padding, so for formats whose pixel rows are shorter than Stride the array holds
         ' more data than pixels.
         Dim PixelCount As Integer = Math.Abs(BitmapInfo.Stride) * Math.Abs(BitmapInfo.Height)
         ' GDI+ strides are a multiple of four bytes, so PixelCount \ 4 elements cover the
         ' whole buffer.
         Dim PixelValues(((PixelCount - 1) \ 4)) As Integer

         Marshal.Copy(BitmapInfo.Scan0, PixelValues, 0, (PixelCount \ 4))
         Picture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return PixelValues
      Else
         Return Nothing
      End If

   End Function

   ''' <summary>
   ''' Liest die Farbwerte der Pixel in ein Short-Array aus
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <returns>Ein Short-Array</returns>
   Public Shared Function GetPixelValuesAsShortArrayFromPicture(ByVal Picture As Bitmap) As Short()

      If Picture IsNot Nothing Then
         Dim PixelFormat = Picture.PixelFormat
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, Picture.Width, Picture.Height)
         Dim BitmapInfo As BitmapData = Picture.LockBits(sourceRectangle, ImageLockMode.ReadOnly, PixelFormat)
         Dim PixelCount As Integer = Math.Abs(BitmapInfo.Stride) * Math.Abs(BitmapInfo.Height)
         Dim PixelValues(((PixelCount - 1) \ 2)) As Short

         Marshal.Copy(BitmapInfo.Scan0, PixelValues, 0, (PixelCount \ 2))
         Picture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return PixelValues
      Else
         Return Nothing
      End If

   End Function


   ''' <summary>
   ''' Lädt die Farbdaten eines Bildes in eine zweidimensionale Byte-Matrix
   ''' </summary>
   ''' <param name="Picture">Das Picture, von dem ausgelesen werden soll</param>
   ''' <returns>Eine Byte-Matrix (2-Dimensionales Byte-Array)</returns>
   Public Shared Function GetPixelValuesAsByteMatrixFromPicture(ByVal Picture As Bitmap) As Byte(,)
      ' The array holds Height rows of Stride bytes each, so one matrix row per picture row.
      Dim PixelValues = GetPixelValuesAsByteArrayFromPicture(Picture)
      Return ConvertPixelArrayToPixelMatrix(PixelValues, PixelValues.Length \ Picture.Height)
   End Function

   ''' <summary>
   ''' Lädt die Farbdaten eines Bildes in eine zweidimensionale Matrix
   ''' </summary>
   ''' <param name="Picture">Das Picture, von dem ausgelesen werden soll</param>
   ''' <returns>Eine Matrix (2-Dimensionales Short-Array)</returns>
   Public Shared Function GetPixelValuesAsShortMatrixFromPicture(ByVal Picture As Bitmap) As Short(,)
      Dim PixelValues = GetPixelValuesAsShortArrayFromPicture(Picture)
      Return ConvertPixelArrayToPixelMatrix(PixelValues, PixelValues.Length \ Picture.Height)
   End Function

   ''' <summary>
   ''' Lädt die Farbdaten eines Bildes in eine zweidimensionale Matrix
   ''' </summary>
   ''' <param name="Picture">Das Picture, von dem ausgelesen werden soll</param>
   ''' <returns>Eine Matrix (2-Dimensionales Integer-Array)</returns>
   Public Shared Function GetPixelValuesAsIntegerMatrixFromPicture(ByVal Picture As Bitmap) As Integer(,)
      ' The matrix rows are one Stride long, so one picture row per matrix row. For a
      ' 32bppArgb picture read as Integer, that is Picture.Width elements.
      Dim PixelValues = GetPixelValuesAsIntegerArrayFromPicture(Picture)
      Return ConvertPixelArrayToPixelMatrix(PixelValues, PixelValues.Length \ Picture.Height)
   End Function


   ''' <summary>
   ''' Lädt die Farbdaten eines Bildes in eine Byte-Array
   ''' </summary>
   ''' <param name="Picture">Das Picture, von dem ausgelesen werden soll</param>
   ''' <returns>Ein bytearray (1-Dimensional)</returns>
   Public Shared Function GetPixelValuesAsByteArrayFromPicture(ByVal Picture As Bitmap) As Byte()
      If Picture IsNot Nothing Then
         Dim PixelFormat = Picture.PixelFormat
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, Picture.Width, Picture.Height)
         Dim BitmapInfo As BitmapData = Picture.LockBits(sourceRectangle, ImageLockMode.ReadOnly, PixelFormat)
         Dim PixelCount As Integer = Math.Abs(BitmapInfo.Stride) * Math.Abs(BitmapInfo.Height)
         Dim BitmapByte(PixelCount - 1) As Byte

         Marshal.Copy(BitmapInfo.Scan0, BitmapByte, 0, PixelCount)
         Picture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return BitmapByte
      Else
         Return Nothing
      End If
   End Function

   ''' <summary>
   ''' Erstellt ein Bild aus einer Pixel-Wert-Matrix
   ''' </summary>
   ''' <param name="PixelValueMatrix">Die Farbwert-Matrix (Integer)</param>
   ''' <param name="Width">Die Breite des Bildes</param>
   ''' <param name="Height">Die Höhe des Bildes</param>
   ''' <param name="Pixelformat">Das Pixelformat</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueMatrix(ByVal PixelValueMatrix(,) As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap
      Return GetPictureFromPixelValueArray(ConvertPixelMatrixToPixelArray(PixelValueMatrix), Width, Height, Pixelformat)
   End Function

   ''' <summary>
   ''' Erstellt ein Bild aus einer Pixel-Wert-Matrix
   ''' </summary>
   ''' <param name="PixelValueMatrix">Die Farbwert-Matrix (Short)</param>
   ''' <param name="Width">Die Breite des Bildes</param>
   ''' <param name="Height">Die Höhe des Bildes</param>
   ''' <param name="Pixelformat">Das Pixelformat</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueMatrix(ByVal PixelValueMatrix(,) As Short, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap
      Return GetPictureFromPixelValueArray(ConvertPixelMatrixToPixelArray(PixelValueMatrix), Width, Height, Pixelformat)
   End Function


   ''' <summary>
   ''' Erstellt ein Bild aus einer Pixel-Wert-Matrix
   ''' </summary>
   ''' <param name="PixelValueMatrix">Die Farbwert-Matrix (Byte)</param>
   ''' <param name="Width">Die Breite des Bildes</param>
   ''' <param name="Height">Die Höhe des Bildes</param>
   ''' <param name="Pixelformat">Das Pixelformat</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueMatrix(ByVal PixelValueMatrix(,) As Byte, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap
      Return GetPictureFromPixelValueArray(ConvertPixelMatrixToPixelArray(PixelValueMatrix), Width, Height, Pixelformat)
   End Function
   ''' <summary>
   ''' Erstellt ein Bitmap mit Hilfe einer Pixel-Daten-Liste
   ''' </summary>
   ''' <param name="PixelValueArray">Die Pixel-Daten</param>
   ''' <param name="Width">Die Breite der Pixel-Matrix</param>
   ''' <param name="Height">Die Höhe der Pixel-Matrix</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueArray(ByVal PixelValueArray() As Byte, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap

      ' The array must hold exactly Width * Height elements, else Nothing is returned. Exactly
      ' that many elements are copied whatever the pixel format, so each element must
      ' correspond to one pixel of it.
      If Height > 0 And Width > 0 And Width * Height = PixelValueArray.Length Then
         Dim NewPicture As Bitmap = New Bitmap(Width, Height, Pixelformat)
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, NewPicture.Width, NewPicture.Height)
         Dim BitmapInfo As BitmapData = NewPicture.LockBits(sourceRectangle, ImageLockMode.WriteOnly, Pixelformat)

         Marshal.Copy(PixelValueArray, 0, BitmapInfo.Scan0, (Width * Height))
         NewPicture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return NewPicture
      End If

      Return Nothing

   End Function


   ''' <summary>
   ''' Erstellt ein Bitmap mit Hilfe einer Pixel-Daten-Liste
   ''' </summary>
   ''' <param name="PixelValueArray">Die Pixel-Daten</param>
   ''' <param name="Width">Die Breite der Pixel-Matrix</param>
   ''' <param name="Height">Die Höhe der Pixel-Matrix</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueArray(ByVal PixelValueArray() As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap

      If Height > 0 And Width > 0 And Width * Height = PixelValueArray.Length Then
         Dim NewPicture As Bitmap = New Bitmap(Width, Height, Pixelformat)
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, NewPicture.Width, NewPicture.Height)
         Dim BitmapInfo As BitmapData = NewPicture.LockBits(sourceRectangle, ImageLockMode.WriteOnly, Pixelformat)

         Marshal.Copy(PixelValueArray, 0, BitmapInfo.Scan0, (Width * Height))
         NewPicture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return NewPicture
      End If

      Return Nothing

   End Function


   ''' <summary>
   ''' Erstellt ein Bitmap mit Hilfe einer Pixel-Daten-Liste
   ''' </summary>
   ''' <param name="PixelValueArray">Die Pixel-Daten</param>
   ''' <param name="Width">Die Breite der Pixel-Matrix</param>
   ''' <param name="Height">Die Höhe der Pixel-Matrix</param>
   ''' <returns>Ein Bild</returns>
   Public Shared Function GetPictureFromPixelValueArray(ByVal PixelValueArray() As Short, ByVal Width As Integer, ByVal Height As Integer, ByVal Pixelformat As PixelFormat) As Bitmap

      If Height > 0 And Width > 0 And Width * Height = PixelValueArray.Length Then
         Dim NewPicture As Bitmap = New Bitmap(Width, Height, Pixelformat)
         Dim sourceRectangle As New System.Drawing.Rectangle(0, 0, NewPicture.Width, NewPicture.Height)
         Dim BitmapInfo As BitmapData = NewPicture.LockBits(sourceRectangle, ImageLockMode.WriteOnly, Pixelformat)

         Marshal.Copy(PixelValueArray, 0, BitmapInfo.Scan0, (Width * Height))
         NewPicture.UnlockBits(BitmapInfo)
         BitmapInfo = Nothing

         Return NewPicture
      End If

      Return Nothing

   End Function

   ''' <summary>
   ''' Konvertiert eine Pixel-Matrix in eine sequentielle Pixel-Liste
   ''' </summary>
   ''' <param name="PixelMatrix">Die Pixel-Matrix</param>
   ''' <returns>Eine sequentielle Pixel-Liste</returns>
   Public Shared Function ConvertPixelMatrixToPixelArray(ByVal PixelMatrix(,) As Integer) As Integer()
      Dim Offset As Integer = 0
      ' The matrix is read row by row, so element (Row, Col) lands at Row * columns + Col. This
      ' is the inverse of ConvertPixelArrayToPixelMatrix.
      Dim PixelArray(PixelMatrix.LongLength - 1) As Integer
      For Row = 0 To PixelMatrix.GetLength(0) - 1
         For Col = 0 To PixelMatrix.GetLength(1) - 1
            PixelArray(Offset) = PixelMatrix(Row, Col)
            Offset += 1
         Next
      Next
      Return PixelArray
   End Function

   ''' <summary>
   ''' Konvertiert eine Pixel-Matrix in eine sequentielle Pixel-Liste
   ''' </summary>
   ''' <param name="PixelMatrix">Die Pixel-Matrix</param>
   ''' <returns>Eine sequentielle Pixel-Liste</returns>
   Public Shared Function ConvertPixelMatrixToPixelArray(ByVal PixelMatrix(,) As Short) As Short()
      Dim Offset As Integer = 0
      Dim PixelArray(PixelMatrix.LongLength - 1) As Short
      For Row = 0 To PixelMatrix.GetLength(0) - 1
         For Col = 0 To PixelMatrix.GetLength(1) - 1
            PixelArray(Offset) = PixelMatrix(Row, Col)
            Offset += 1
         Next
      Next
      Return PixelArray
   End Function

   ''' <summary>
   ''' Konvertiert eine Byte-Matrix in eine sequentielle Byte-Liste
   ''' </summary>
   ''' <param name="PixelMatrix">Die Byte-Matrix</param>
   ''' <returns>Eine sequentielle Byte-Liste</returns>
   Public Shared Function ConvertPixelMatrixToPixelArray(ByVal PixelMatrix(,) As Byte) As Byte()
      Dim Offset As Integer = 0
      Dim PixelArray(PixelMatrix.LongLength - 1) As Byte
      For Row = 0 To PixelMatrix.GetLength(0) - 1
         For Col = 0 To PixelMatrix.GetLength(1) - 1
            PixelArray(Offset) = PixelMatrix(Row, Col)
            Offset += 1
         Next
      Next
      Return PixelArray
   End Function


   ''' <summary>
   ''' Konvertiert eine sequentielle Pixel-Liste in eine Pixel-Matrix
   ''' </summary>
   ''' <param name="PixelArray">Die sequentielle Pixel-Liste</param>
   ''' <param name="Stride">Die Schrittbreite für die Pixel-Matrix</param>
   ''' <returns>Eine Pixel-Matrix</returns>
   Public Shared Function ConvertPixelArrayToPixelMatrix(ByVal PixelArray() As Integer, ByVal Stride As Integer) As Integer(,)
      If IsArray(PixelArray) Then
         ' Stride is the number of elements per row. Nothing, arrays of two elements or fewer,
         ' or a Stride of zero or below throw. A length not divisible by Stride throws
         ' ArgumentOutOfRangeException. Example: 12 elements with Stride 4 give a 3 by 4
         ' matrix.
         If (PixelArray.Length > 2) And (Stride > 0) Then
            Dim modulo As Integer
            Dim height As Integer = Math.DivRem(PixelArray.Length, Stride, modulo)
            Dim PixelMatrix(height - 1, Stride - 1) As Integer
            If modulo = 0 Then
               For row = 0 To height - 1
                  For col = 0 To Stride - 1
                     Dim index = row * Stride + col
                     PixelMatrix(row, col) = PixelArray(index)
                  Next
               Next
               Return PixelMatrix
            Else
               Throw New ArgumentOutOfRangeException
            End If
         Else
            Throw New Exception("inconsistent call")
         End If
      Else
         Throw New Exception("inconsistent call")
      End If
   End Function

   ''' <summary>
   ''' Konvertiert eine sequentielle Pixel-Liste in eine Pixel-Matrix
   ''' </summary>
   ''' <param name="PixelArray">Die sequentielle Pixel-Liste</param>
   ''' <param name="Stride">Die Schrittbreite für die Pixel-Matrix</param>
   ''' <returns>Eine Pixel-Matrix</returns>
   Public Shared Function ConvertPixelArrayToPixelMatrix(ByVal PixelArray() As Short, ByVal Stride As Integer) As Short(,)
      If IsArray(PixelArray) Then
         If (PixelArray.Length > 2) And (Stride > 0) Then
            Dim modulo As Integer
            Dim height As Integer = Math.DivRem(PixelArray.Length, Stride, modulo)
            Dim PixelMatrix(height - 1, Stride - 1) As Short
            If modulo = 0 Then
               For row = 0 To height - 1
                  For col = 0 To Stride - 1
                     Dim index = row * Stride + col
                     PixelMatrix(row, col) = PixelArray(index)
                  Next
               Next
               Return PixelMatrix
            Else
               Throw New ArgumentOutOfRangeException
            End If
         Else
            Throw New Exception("inconsistent call")
         End If
      Else
         Throw New Exception("inconsistent call")
      End If
   End Function


   ''' <summary>
   ''' Konvertiert eine sequentielle Pixel-Liste in eine Pixel-Matrix
   ''' </summary>
   ''' <param name="PixelArray">Die sequentielle Pixel-Liste</param>
   ''' <param name="Stride">Die Schrittbreite für die Pixel-Matrix</param>
   ''' <returns>Eine Pixel-Matrix</returns>
   Public Shared Function ConvertPixelArrayToPixelMatrix(ByVal PixelArray() As Byte, ByVal Stride As Integer) As Byte(,)
      If IsArray(PixelArray) Then
         If (PixelArray.Length > 2) And (Stride > 0) Then
            Dim modulo As Integer
            Dim height As Integer = Math.DivRem(PixelArray.Length, Stride, modulo)
            Dim PixelMatrix(height - 1, Stride - 1) As Byte
            If modulo = 0 Then
               For row = 0 To height - 1
                  For col = 0 To Stride - 1
                     Dim index = row * Stride + col
                     PixelMatrix(row, col) = PixelArray(index)
                  Next
               Next
               Return PixelMatrix
            Else
               Throw New ArgumentOutOfRangeException
            End If
         Else
            Throw New Exception("inconsistent call")
         End If
      Else
         Throw New Exception("inconsistent call")
      End If
   End Function

   ''' <summary>
   ''' Erstellt eine transparente Maske
   ''' </summary>
   ''' <param name="Width">Die Breite der Maske</param>
   ''' <param name="Height">Die Höhe der Maske</param>
   ''' <param name="Alpha">Der Transparenzwert der Maske</param>
   ''' <returns>Eine Maske</returns>
   Public Shared Function GetTransparentMask(ByVal Width As Integer, ByVal Height As Integer, ByVal Alpha As Byte) As Byte(,)
      ' The mask is indexed (Row, Col), height first, the same order GetMaskedPicture reads
      ' masks in.
      Dim MaskArray(Height - 1, Width - 1) As Byte
      For Row = 0 To Height - 1
         For Col = 0 To Width - 1
            MaskArray(Row, Col) = Alpha
         Next
      Next
      Return MaskArray
   End Function

   ''' <summary>
   ''' Whole is the complement of Circle: it keeps the gradient only outside the inscribed
   ''' circle.
   ''' </summary>
   Private Enum MaskType
      Rectangle
      Circle
      Whole
   End Enum

   ''' <summary>
   ''' The values are implicit: normal 0, inverted 1, progressiv 2. So inverted and progressiv
   ''' combine with Or, and normal is the absence of both.
   ''' </summary>
   <Flags>
   Public Enum MaskingOption
      normal
      inverted
      progressiv
   End Enum

   Public Enum SizingOption
      PreserveSize
      PreserveWidth
      PreserveHeight
      Resize
   End Enum

   ''' <summary>
   ''' When progressiv is set, the numeric value is the exponent of the gradient; none is 0.
   ''' </summary>
   Public Enum TransparencyTransition
      none
      TransitionPower1
      TransitionPower2
      TransitionPower3
      TransitionPower4
      TransitionPower5
      TransitionPower6
      TransitionPower7
      TransitionPower8
      TransitionPower9
   End Enum

   Public Shared Function GetRectangleMask(ByVal Width As Integer, ByVal Height As Integer, ByVal RotationAngle As Double, Optional ByVal Options As MaskingOption = MaskingOption.normal, Optional ByVal MaskLowerBoundAlpha As Byte = 0, Optional ByVal MaskUpperBoundAlpha As Byte = 255, Optional ByVal Transition As TransparencyTransition = TransparencyTransition.TransitionPower1) As Byte(,)
      Return MakeSpecialMask(MaskType.Rectangle, Width, Height, RotationAngle, Options, MaskLowerBoundAlpha, MaskUpperBoundAlpha, Transition)
   End Function

   Public Shared Function GetCircleMask(ByVal Width As Integer, ByVal Height As Integer, ByVal RotationAngle As Double, Optional ByVal Options As MaskingOption = MaskingOption.normal, Optional ByVal MaskLowerBoundAlpha As Byte = 0, Optional ByVal MaskUpperBoundAlpha As Byte = 255, Optional ByVal Transition As TransparencyTransition = TransparencyTransition.TransitionPower1) As Byte(,)
      Return MakeSpecialMask(MaskType.Circle, Width, Height, RotationAngle, Options, MaskLowerBoundAlpha, MaskUpperBoundAlpha, Transition)
   End Function

   Public Shared Function GetWholeMask(ByVal Width As Integer, ByVal Height As Integer, ByVal RotationAngle As Double, Optional ByVal Options As MaskingOption = MaskingOption.normal, Optional ByVal MaskLowerBoundAlpha As Byte = 0, Optional ByVal MaskUpperBoundAlpha As Byte = 255, Optional ByVal Transition As TransparencyTransition = TransparencyTransition.TransitionPower1) As Byte(,)
      Return MakeSpecialMask(MaskType.Whole, Width, Height, RotationAngle, Options, MaskLowerBoundAlpha, MaskUpperBoundAlpha, Transition)
   End Function

   Private Shared Function MakeSpecialMask(ByVal MaskType As MaskType, ByVal Width As Integer, ByVal Height As Integer, ByVal RotationAngle As Double, Optional ByVal Options As MaskingOption = MaskingOption.normal, Optional ByVal MaskLowerBoundAlpha As Byte = 0, Optional ByVal MaskUpperBoundAlpha As Byte = 255, Optional ByVal Transition As TransparencyTransition = TransparencyTransition.TransitionPower1) As Byte(,)
      Dim APV As Byte = 0
      Dim Part As Double = 1
      Dim Transparency As Byte = 0

      ' Must run before the mask is filled and before the bounds are read below. It swaps
      ' MaskLowerBoundAlpha and MaskUpperBoundAlpha in place when they are given in reverse, so
      ' APV always stays between them. Example: lower 200 and upper 50 become 50 and 200, with
      ' a range of 150.
      Dim MaskRange As Byte = EvalRangeAndCheck(MaskLowerBoundAlpha, MaskUpperBoundAlpha)
      Dim Mask(,) As Byte = BitmapConverter.GetTransparentMask(Width, Height, MaskLowerBoundAlpha)

      For Row = 0 To Height - 1
         If Options.HasFlag(MaskingOption.progressiv) Then
            ' Part lies in [0, 1) because Row never reaches Height. With progressiv the
            ' fraction is raised to the Transition value. For Height 100 and row 50,
            ' TransitionPower2 gives 0.25, and a range of 200 then gives Transparency 50.
            ' Transition none is exponent 0, so every row gets Part 1, the full range.
            Part = (CDbl(Row) / CDbl(Height)) ^ CInt(Transition)
         Else
            Part = (CDbl(Row) / CDbl(Height))
         End If
         ' The product is rounded to a Byte and never exceeds MaskRange, so the sum or
         ' difference below stays within 0 to 255.
         Transparency = Part * MaskRange
         If Options.HasFlag(MaskingOption.inverted) Then
            APV = MaskUpperBoundAlpha - Transparency
         Else
            APV = MaskLowerBoundAlpha + Transparency
         End If
         For Col = 0 To Width - 1
            Mask(Row, Col) = APV
         Next
      Next

      Dim CosPhi As Double = Math.Cos(RotationAngle / 180 * Math.PI)
      Dim SinPhi As Double = Math.Sin(RotationAngle / 180 * Math.PI)
      Dim TrgMaskBuffer(,) As Byte = GetTransparentMask(Width, Height, 255)
      Dim MidY As Double = (Height - 1) / 2
      Dim MidX As Double = (Width - 1) / 2
      ' This holds the square of half the smaller extent minus one, i.e. the squared radius of
      ' the inscribed circle. For 101 by 101 it is 100^2 / 4 = 2500, a radius of 50.
      Dim RadiusSquare As Double = ((Math.Min(Height - 1, Width - 1) ^ 2) / 4)

      For RowTrg = 0 To Height - 1
         For ColTrg = 0 To Width - 1
            Dim xRelTrg As Double = (RowTrg - MidY)
            Dim yRelTrg As Double = (ColTrg - MidX)
            ' Each target pixel is mapped back through the inverse rotation about the centre.
            ' That way every target pixel gets exactly one source value and no holes appear.
            ' CInt rounds to the nearest index. Note that xRelTrg is the row offset and yRelTrg
            ' the column offset.
            Dim RowSrc As Integer = CInt(CosPhi * xRelTrg + SinPhi * yRelTrg + MidY)
            Dim ColSrc As Integer = CInt(-SinPhi * xRelTrg + CosPhi * yRelTrg + MidX)
            If (ColSrc < Width) And (ColSrc >= 0) Then
               If (RowSrc < Height) And (RowSrc >= 0) Then
                  ' Circle keeps the gradient only inside the inscribed circle, and Whole only
                  ' outside it. Every other pixel, and every pixel whose source falls outside
                  ' the mask, gets 255.
                  If MaskType = MaskType.Circle Then
                     'Kreisgleichung prüfen
                     If ((xRelTrg ^ 2 + yRelTrg ^ 2) < RadiusSquare) Then
                        TrgMaskBuffer(RowTrg, ColTrg) = Mask(RowSrc, ColSrc)
                     Else
                        TrgMaskBuffer(RowTrg, ColTrg) = 255
                     End If
                  ElseIf MaskType = MaskType.Whole Then
                     If (xRelTrg ^ 2 + yRelTrg ^ 2) >= RadiusSquare Then
                        TrgMaskBuffer(RowTrg, ColTrg) = Mask(RowSrc, ColSrc)
                     Else
                        TrgMaskBuffer(RowTrg, ColTrg) = 255
                     End If
                  Else
                     TrgMaskBuffer(RowTrg, ColTrg) = Mask(RowSrc, ColSrc)
                  End If
               Else
                  TrgMaskBuffer(RowTrg, ColTrg) = 255
               End If
            Else
               TrgMaskBuffer(RowTrg, ColTrg) = 255
            End If
         Next
      Next
      Return TrgMaskBuffer
   End Function

   ''' <summary>
   ''' Erstellt eine Segment-Maske
   ''' </summary>
   ''' <param name="Width">Die Breite des Segments</param>
   ''' <param name="Height">Die Höhe des Segments</param>
   ''' <param name="StartAngle">Der Start-Winkel</param>
   ''' <param name="EndAngle">Der End-Winkel des Segments</param>
   ''' <param name="InSectorAlpha">Der Transparenzwert im Segment</param>
   ''' <param name="OutSectorAlpha">Der Transparenzwert außerhalbdes Segments</param>
   ''' <returns>Eine Maske</returns>
   Public Shared Function GetSectorMask(ByVal Width As Integer, ByVal Height As Integer, ByVal StartAngle As Double, ByVal EndAngle As Double, ByVal InSectorAlpha As Byte, ByVal OutSectorAlpha As Byte) As Byte(,)
      Dim Mask(,) As Byte = GetTransparentMask(Width, Height, OutSectorAlpha)
      Dim TopMidOffset As Double = Math.Max(Height, Width) * Math.Sqrt(2)
      ' Assigning the Double quotient to an Integer rounds half to even. Height 100 gives 49.5,
      ' which is stored as 50.
      Dim CenterMidY As Integer = (Height - 1) / 2
      Dim CenterMidX As Integer = (Width - 1) / 2
      Dim AngleDelta As Double = EndAngle - StartAngle
      ' Draws rays every 0.2 degrees from StartAngle to EndAngle. If EndAngle is below
      ' StartAngle, AngleDelta is negative, no ray is drawn, and the whole mask keeps
      ' OutSectorAlpha.
      For Angle = 0 To AngleDelta Step 0.2
         Dim CosAlpha As Double = Math.Cos((Angle + StartAngle) / 180 * Math.PI)
         Dim SinAlpha As Double = Math.Sin(((Angle + StartAngle) / 180 * Math.PI))
         For Part = 0 To TopMidOffset / 2
            Dim RowTrg As Integer = CInt(CosAlpha * Part) + CenterMidY
            Dim ColTrg As Integer = CInt(SinAlpha * Part) + CenterMidX
            If (ColTrg >= 0) AndAlso (ColTrg < Width) AndAlso (RowTrg >= 0) AndAlso (RowTrg < Height) Then
               Mask(RowTrg, ColTrg) = InSectorAlpha
            End If
         Next
      Next
      Return Mask
   End Function

   ''' <summary>
   ''' Gibt eine Radar-Maske zurück
   ''' </summary>
   ''' <param name="Width">Die Breite der Maske</param>
   ''' <param name="Height">Die Höhe der Maske</param>
   ''' <param name="RadarAngle">Der Radarwinkel</param>
   ''' <param name="MaskLowerBoundAlpha">Der untere Grenzwert der Alpha</param>
   ''' <param name="MaskUpperBoundAlpha">Der obere Grenzwert der Alpha</param>
   ''' <returns>Eine Radar-Maske</returns>
   Public Shared Function GetRadarMask(ByVal Width As Integer, ByVal Height As Integer, ByVal RadarAngle As Double, Optional ByVal Options As MaskingOption = MaskingOption.normal, Optional ByVal MaskLowerBoundAlpha As Byte = 0, Optional ByVal MaskUpperBoundAlpha As Byte = 255, Optional ByVal Transition As TransparencyTransition = TransparencyTransition.TransitionPower1) As Byte(,)
      Dim APV As Byte = 0
      Dim Part As Double = 1
      Dim Transparency As Byte = 0

      ' This fill happens before EvalRangeAndCheck orders the bounds, so it uses
      ' MaskLowerBoundAlpha as passed. Pixels that no ray reaches keep that value.
      Dim Mask(,) As Byte = BitmapConverter.GetTransparentMask(Width, Height, MaskLowerBoundAlpha)
      Dim MaskRange As Byte = EvalRangeAndCheck(MaskLowerBoundAlpha, MaskUpperBoundAlpha)


      ' Half of this value, max(Height, Width) times sqrt 2 / 2, is at least the distance from
      ' the centre to any corner, so rays reach every corner. Example: 100 by 60 gives 141.4,
      ' so rays run 70 pixels while the farthest corner is about 58 away.
      Dim TopMidOffset As Double = Math.Max(Height, Width) * Math.Sqrt(2)


      Dim CenterMidY As Integer = (Height - 1) / 2
      Dim CenterMidX As Integer = (Width - 1) / 2

      Dim ActRadarAngle As Double = 0
      ' Sweeps rays from RadarAngle in 0.2 degree steps through a full turn, about 1800 rays.
      ' Each ray's alpha grows with the swept angle, so the mask fades around the circle. Rays
      ' overlap near the centre, where later rays overwrite earlier ones.
      Do
         Dim CosAlpha As Double = Math.Cos((ActRadarAngle + RadarAngle) / 180 * Math.PI)
         Dim SinAlpha As Double = Math.Sin(((ActRadarAngle + RadarAngle) / 180 * Math.PI))

         ' Part is recomputed here on every step. Using it as the ray counter further down
         ' therefore does not affect APV, which is fixed before the ray is drawn.
         If Options.HasFlag(MaskingOption.progressiv) Then
            Part = (ActRadarAngle / 360) ^ CInt(Transition)
         Else
            Part = (ActRadarAngle / 360)
         End If

         Transparency = Part * MaskRange
         If Options.HasFlag(MaskingOption.inverted) Then
            APV = MaskUpperBoundAlpha - Transparency
         Else
            APV = MaskLowerBoundAlpha + Transparency
         End If

         For Part = 0 To TopMidOffset / 2
            ' Angle 0 points towards higher rows (down) and 90 degrees towards higher columns
            ' (right).
            Dim RowTrg As Integer = CInt(CosAlpha * Part) + CenterMidY
            Dim ColTrg As Integer = CInt(SinAlpha * Part) + CenterMidX

            If (ColTrg >= 0) AndAlso (ColTrg < Width) AndAlso (RowTrg >= 0) AndAlso (RowTrg < Height) Then
               Mask(RowTrg, ColTrg) = APV
            End If

         Next

         ActRadarAngle += 0.2

      Loop Until ActRadarAngle > 360

      Return Mask

   End Function


   ''' <summary>
   ''' Versieht ein Bild mit einer Maske
   ''' </summary>
   ''' <param name="Picture">Das Bild</param>
   ''' <param name="Mask">Die Maske</param>
   ''' <returns>Ein umfärbtes Bild</returns>
   Public Shared Function GetMaskedPicture(ByVal Picture As Bitmap, ByVal Mask As Byte(,)) As Bitmap

      Dim Width As Integer = Picture.Width
      Dim Height As Integer = Picture.Height

      Dim Matrix As Integer(,)

      ' Converting to 32bppArgb first makes each Integer exactly one pixel. A 32 bpp row has no
      ' padding, so the array splits cleanly into rows of Picture.Width.
      If Not Picture.PixelFormat = PixelFormat.Format32bppArgb Then
         Matrix = GetPixelValuesAsIntegerMatrixFromPicture(Picture.Clone(New Rectangle(0, 0, Picture.Width, Picture.Height), PixelFormat.Format32bppArgb))
      Else
         Matrix = GetPixelValuesAsIntegerMatrixFromPicture(Picture)
      End If


      ' Centres the mask over the picture. Example: a 200 by 200 mask over a 100 by 100 picture
      ' gives offsets of 50, so picture pixel (0, 0) takes mask value (50, 50). A smaller mask
      ' gives negative offsets, and pixels it does not cover keep their own alpha.
      Dim MaskOffsetY As Integer = (Mask.GetLength(0) / 2) - (Height / 2)
      Dim MaskOffsetX As Integer = (Mask.GetLength(1) / 2) - (Width / 2)

      For RowTrg = 0 To Height - 1
         For ColTrg = 0 To Width - 1
            ' A 32bppArgb pixel read as a little-endian Int32 holds its bytes as blue, green,
            ' red, alpha, so Bytes(3) is the alpha.
            Dim Bytes() As Byte = BitConverter.GetBytes(Matrix(RowTrg, ColTrg))
            Dim RowSrc As Integer = RowTrg + MaskOffsetY
            Dim ColSrc As Integer = ColTrg + MaskOffsetX
            If RowSrc >= 0 AndAlso RowSrc < Mask.GetLength(0) Then
               If ColSrc >= 0 AndAlso ColSrc < Mask.GetLength(1) Then
                  Bytes(3) = Mask(RowSrc, ColSrc)
               End If
            End If
            Matrix(RowTrg, ColTrg) = BitConverter.ToInt32(Bytes, 0)
         Next
      Next

      Return GetPictureFromPixelValueMatrix(Matrix, Width, Height, PixelFormat.Format32bppArgb)

   End Function

   ''' <summary>
   ''' Wählt Grenzwerte, erzeugt die richtige Reihenfolge und berechnet den Unterschied
   ''' </summary>
   ''' <param name="lower">Der untere Grenzwert (pass by Ref)</param>
   ''' <param name="upper">Der obereGrenzwert (pass by Ref)</param>
   ''' <returns>Den Unterschied der Grenzwerte</returns>
   Private Shared Function EvalRangeAndCheck(ByRef lower As Byte, ByRef upper As Byte) As Byte
      ' Callers rely on the ByRef swap: after the call lower ≤ upper, and the returned
      ' difference is 0 to 255.
      Dim tmp As Byte = 0
      If lower > upper Then
         tmp = lower
         lower = upper
         upper = tmp
      End If
      Return upper - lower
   End Function

End Class
