Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class ChartKachel

	''' <summary>
	''' Creates the empty bitmap the decoded tile data is copied into: PixelCols × PixelRows, with
	''' SPXV bits per plane and LVNO planes per pixel. Indexed formats get the chart palette (NCOL
	''' entries), or a grey ramp when the chart has none. Returns Nothing for a size or depth that
	''' has no bitmap format.
	''' </summary>
	Private Function GetChartKachelBitmap() As Bitmap
		If myPixelCols <= 0 OrElse myPixelRows <= 0 Then Return Nothing

		Dim Format As PixelFormat
		Select Case myPixelSpxv * Math.Max(myPixelLvno, 1)
			Case 1 : Format = PixelFormat.Format1bppIndexed
			Case 4 : Format = PixelFormat.Format4bppIndexed
			Case 8 : Format = PixelFormat.Format8bppIndexed
			Case 24 : Format = PixelFormat.Format24bppRgb
			Case 32 : Format = PixelFormat.Format32bppRgb
			Case Else : Return Nothing
		End Select

		Dim Kachel As New Bitmap(myPixelCols, myPixelRows, Format)
		If (Format And PixelFormat.Indexed) = PixelFormat.Indexed Then
			Dim Palette As ColorPalette = Kachel.Palette
			For i As Integer = 0 To Palette.Entries.Length - 1
				If myPixelNcol > 0 AndAlso myChartColor IsNot Nothing Then
					Palette.Entries(i) = Color.FromArgb(myChartColor.R(i), myChartColor.G(i), myChartColor.B(i))
				Else
					Dim Gray As Integer = i * 255 \ Math.Max(Palette.Entries.Length - 1, 1)
					Palette.Entries(i) = Color.FromArgb(Gray, Gray, Gray)
				End If
			Next
			Kachel.Palette = Palette
		End If
		Return Kachel
	End Function

End Class
