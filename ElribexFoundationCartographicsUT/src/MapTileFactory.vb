' Renders one map into square PNG tiles. For each tile pixel it finds the UTM position that pixel
' covers and reads that position's colour from the PcMap chart of the map section containing it.
' The constructor validates its inputs, derives the grid size from the zoom level, and matches
' each section to a chart loaded from the source folder by file name. Start then creates the
' output folder and runs CreateTiles. Pixels that no chart covers take the colour of a template
' tile from the resources, and a tile is saved only if at least one pixel came from a chart.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG
Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG.General
Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.Drawing.PcMap
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Elribex.Foundation.UI.ApplicationHelper

Public Class MapTileFactory

	Implements IMapTileFactory

#Region "Folder definitions"

	Protected Const ColorFolderName As String = "Color"
	Protected Const BackgroundFolderName As String = "Background"

#End Region

#Region "Rigid private members"

	''' <summary>
	''' Supplies the zoom level that sets the grid size and the sections that GetPixel searches.
	''' </summary>
	Protected ReadOnly mapToProduce As IMapForProduction
	Protected ReadOnly pixelsOfTilePerDimension As Integer
	''' <summary>
	''' Easting span of the UTM box in metres; it is used for the northing direction too, so the map
	''' is sampled as a square measured from its upper left corner.
	''' </summary>
	Protected ReadOnly lengthOfMapDimensions As Double
	Protected ReadOnly pixelsOfMapPerDimension As Integer
	''' <summary>
	''' 2 to the power of the zoom level, the number of tiles along each side of the map.
	''' </summary>
	Protected ReadOnly tilesOfMapPerDimension As Integer

	Protected ReadOnly sourceFolder As String
	Protected ReadOnly outputFolder As String
	Protected ReadOnly colorOutputFolder As String
	Protected ReadOnly backgroundOutputFolder As String

	''' <summary>
	''' Greyscale matrix: each output R, G and B equals 0.3R + 0.59G + 0.11B, and alpha passes
	''' through. For example, pure red (255, 0, 0) becomes about 76 in every channel.
	''' </summary>
	Protected ReadOnly backgroundMatrix As New ColorMatrix(New Single()() _
		{
			New Single() {0.3F, 0.3F, 0.3F, 0, 0},
			New Single() {0.59F, 0.59F, 0.59F, 0, 0},
			New Single() {0.11F, 0.11F, 0.11F, 0, 0},
			New Single() {0, 0, 0, 1, 0},
			New Single() {0, 0, 0, 0, 1}
		})
	Protected ReadOnly backgroundStyleAttributes As ImageAttributes
	''' <summary>
	''' Built once in the constructor by GetWhiteOverlay at tile size.
	''' </summary>
	Protected ReadOnly whiteOverlay As Bitmap

	''' <summary>
	''' Its UpperLeft corner is the origin for every sample point, and its zone is given to every
	''' sample point.
	''' </summary>
	Protected ReadOnly boundingBox As IBoundingBox(Of CoordinateTransformation.PlanePoint)

#End Region

	''' <summary>
	''' Holds only the sections whose source map matched a loaded chart by file name; GetPixel
	''' treats a section that is missing here as having no colour.
	''' </summary>
	Protected ReadOnly charts As New System.Collections.Generic.Dictionary(Of IMapSection, PcMap.PcMap.Chart)

	Public Sub New(ByVal map As IMapForProduction, ByVal utmBB As IBoundingBox(Of CoordinateTransformation.PlanePoint), ByVal tileSize As Integer, ByVal sourceDirectory As String, ByVal outputDirectory As String)

		' All eight conditions must hold, or ArgumentException is thrown before any field is set.
		' And evaluates both of its sides; the AndAlso steps only skip the Directory.Exists calls
		' when an earlier condition has already failed. The two folder names are compared as plain
		' strings.
		If map IsNot Nothing And utmBB IsNot Nothing And tileSize > 0 And
			Not String.IsNullOrEmpty(sourceDirectory) AndAlso IO.Directory.Exists(sourceDirectory) And
			Not String.IsNullOrEmpty(outputDirectory) AndAlso IO.Directory.Exists(outputDirectory) And sourceDirectory <>
			outputDirectory Then

			Me.mapToProduce = map
			Me.boundingBox = utmBB
			Me.pixelsOfTilePerDimension = tileSize
			Me.sourceFolder = sourceDirectory
			Me.outputFolder = outputDirectory

			' Set up once here so that GetBackgroundImage can reuse the greyscale matrix for every
			' image.
			Me.backgroundStyleAttributes = New ImageAttributes
			Me.backgroundStyleAttributes.SetColorMatrix(Me.backgroundMatrix)

			' Must run after pixelsOfTilePerDimension is assigned, because the overlay is sized
			' from it.
			Me.whiteOverlay = Me.GetWhiteOverlay

			Me.colorOutputFolder = String.Concat(Me.outputFolder, IO.Path.DirectorySeparatorChar, ColorFolderName)
			Me.backgroundOutputFolder = String.Concat(Me.outputFolder, IO.Path.DirectorySeparatorChar, BackgroundFolderName)

			' For example, zoom 3 gives 8 tiles per side, 64 tiles in all, and with 256-pixel
			' tiles a 2048-pixel map. Zoom 0 gives a single tile. A negative zoom floors to 0
			' tiles, and CreateTiles then writes nothing.
			Me.tilesOfMapPerDimension = CInt(Math.Floor(Math.Pow(2, Me.mapToProduce.ZoomLevel)))
			Me.pixelsOfMapPerDimension = Me.tilesOfMapPerDimension * tileSize

			Me.lengthOfMapDimensions = utmBB.UpperRight.Easting - utmBB.LowerLeft.Easting

			Dim loadedCharts = PcMap.PcMap.Charts.LoadCharts(Me.sourceFolder, True)
			' If no charts load, the dictionary stays empty and every pixel falls back to the
			' template colour.
			If Not loadedCharts Is Nothing AndAlso loadedCharts.Count > 0 Then
				For Each ms As MapSection In map.Sections
					' Only SourceMap instances can be matched; sections with any other ISourceMap
					' get no chart.
					If TypeOf ms.SourceMap Is SourceMap Then
						' File names are compared without regard to case, and the first matching
						' chart wins.
						Dim cm = (From c In loadedCharts Where (CType(ms.SourceMap, SourceMap)).FileName.ToLower = c.FileName.ToLower).FirstOrDefault
						If cm IsNot Nothing Then
							' Dictionary.Add throws if the same section object appears twice in
							' map.Sections.
							charts.Add(ms, cm)
						End If
					End If
				Next
			End If
		Else
			Throw New ArgumentException

		End If

	End Sub

	''' <summary>
	''' Creates only the colour folder; a folder that already exists counts as success, and any
	''' exception makes the result False.
	''' </summary>
	Protected Overridable Function CreateOutputFolders() As Boolean

		Dim result As Boolean = True

		Try
			If Not Directory.Exists(Me.colorOutputFolder) Then Directory.CreateDirectory(Me.colorOutputFolder)
		Catch ex As Exception
			result = False
		End Try

		Return result

	End Function

	''' <summary>
	''' If the token is already cancelled, this returns False without creating folders or tiles;
	''' otherwise the result is that of CreateTiles.
	''' </summary>
	Public Function Start(cancellationToken As System.Nullable(Of System.Threading.CancellationToken)) As Boolean Implements IMapTileFactory.Start
		If (Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested) Then
			If Me.CreateOutputFolders() Then Return Me.CreateTiles(cancellationToken)
		End If
		Return False
	End Function

	''' <summary>
	''' Walks the grid tile by tile and returns False if any tile threw, but keeps going with the
	''' remaining tiles. A cancellation during the run skips the tiles still to come, and the result
	''' stays True unless some tile failed.
	''' </summary>
	Protected Function CreateTiles(ByVal cancellationToken As System.Nullable(Of System.Threading.CancellationToken)) As Boolean

		Dim result As Boolean = True
		Dim sourceLock As BitmapData
		Dim sourcePointer As IntPtr
		Dim sourceContent() As Byte

		' The BW256 resource, scaled to tile size, is the template whose pixels fill the areas no
		' chart covers.
		Using singleSection = New Bitmap(My.Resources.BW256, Me.pixelsOfTilePerDimension, Me.pixelsOfTilePerDimension)

			' Locked as 32bpp ARGB, so each pixel is stored as four bytes in the order B, G, R, A.
			sourceLock = singleSection.LockBits(New System.Drawing.Rectangle(0, 0, Me.pixelsOfTilePerDimension, Me.pixelsOfTilePerDimension), ImageLockMode.[ReadOnly], PixelFormat.Format32bppArgb)
			sourcePointer = sourceLock.Scan0
			' Copied once into a managed array and read for every tile; Abs handles bitmaps whose
			' stride is negative.
			ReDim sourceContent(Math.Abs(sourceLock.Stride) * sourceLock.Height - 1)
			Marshal.Copy(sourcePointer, sourceContent, 0, Math.Abs(sourceLock.Stride) * sourceLock.Height)

			' i counts tiles eastward and j counts them southward, matching the "zoom-i-j" part of
			' the file names.
			For i = 0 To Me.tilesOfMapPerDimension - 1
				For j = 0 To Me.tilesOfMapPerDimension - 1
					If (Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested) Then
						Try
							' For example, zoom 3, i = 2 and j = 5 give "3-2-5.png" inside the
							' Color folder.
							Dim colorOutputPath = String.Concat(Me.colorOutputFolder, IO.Path.DirectorySeparatorChar, Me.mapToProduce.ZoomLevel.ToString, "-", i.ToString, "-", j.ToString, ".png")
							Dim backgroundOutputPath = String.Concat(Me.backgroundOutputFolder, IO.Path.DirectorySeparatorChar, Me.mapToProduce.ZoomLevel.ToString, "-", i.ToString, "-", j.ToString, ".png")

							' A tile is rebuilt unless both of its files already exist.
							If (Not File.Exists(colorOutputPath)) Or (Not File.Exists(backgroundOutputPath)) Then

								Using mapTile = New Bitmap(Me.pixelsOfTilePerDimension, Me.pixelsOfTilePerDimension, PixelFormat.Format32bppArgb)

									Dim mapTileLock As BitmapData = mapTile.LockBits(New System.Drawing.Rectangle(0, 0, Me.pixelsOfTilePerDimension, Me.pixelsOfTilePerDimension), ImageLockMode.[WriteOnly], PixelFormat.Format32bppArgb)
									Dim P As IntPtr = mapTileLock.Scan0

									Dim Content() As Byte
									' Becomes True once any pixel takes its colour from a chart;
									' it decides whether the tile is saved.
									Dim hasSection As Boolean = False

									ReDim Content(Math.Abs(mapTileLock.Stride) * mapTileLock.Height - 1)

									' column runs east across a tile and row runs south. Rows are
									' Width × 4 bytes, which holds for 32 bpp.
									For column As Integer = 0 To Me.pixelsOfTilePerDimension - 1
										For row As Integer = 0 To Me.pixelsOfTilePerDimension - 1
											' A fresh point is made for each pixel, and every one
											' gets the zone of the box's upper left corner.
											Dim planePoint As New CoordinateTransformation.PlanePoint
											planePoint.Zone = Me.boundingBox.UpperLeft.Zone
											' The +1 samples each pixel at its east or south
											' edge. Example: 20480 m across 2048 pixels is 10 m
											' per pixel, so tile i = 1 with column = 0 gives
											' UpperLeft easting + 2570.
											planePoint.Easting = Me.boundingBox.UpperLeft.Easting +
															Me.lengthOfMapDimensions * (i * Me.pixelsOfTilePerDimension + column + 1) /
															Me.pixelsOfMapPerDimension
											' Northing falls with j and row over the same span as
											' easting; at 10 m per pixel, j = 0 with row = 0 gives
											' UpperLeft northing − 10.
											planePoint.Northing = Me.boundingBox.UpperLeft.Northing -
															 Me.lengthOfMapDimensions * (j * Me.pixelsOfTilePerDimension + row + 1) /
															 Me.pixelsOfMapPerDimension

											' The template has the same size and format as the
											' tile, so the same offset addresses both buffers. For
											' example, column 1 in row 2 of a 256-pixel tile is
											' offset 4 + 2048 = 2052.
											Dim tileOffset As Integer = column * 4 + mapTile.Width * 4 * row
											' Nothing when no section contains the point, when the
											' section has no chart, or when the chart call throws.
											Dim utmPixelColor = Me.GetPixel(planePoint)
											Dim fallbackColor As Color
											If Not utmPixelColor.HasValue Then
												' The template bytes are stored as B, G, R, A, so
												' they are passed to FromArgb in reverse order.
												fallbackColor = Color.FromArgb(sourceContent(tileOffset + 3), sourceContent(tileOffset + 2), sourceContent(tileOffset + 1), sourceContent(tileOffset))
											Else
												hasSection = True
											End If

											' If picks the chart colour when it has one and the
											' template colour otherwise.
											Dim useColor = If(utmPixelColor, fallbackColor)

											Content(tileOffset) = useColor.B
											Content(tileOffset + 1) = useColor.G
											Content(tileOffset + 2) = useColor.R
											Content(tileOffset + 3) = useColor.A
										Next
									Next

									' The buffer must be copied in before UnlockBits, and the
									' bitmap must be unlocked before Save.
									Marshal.Copy(Content, 0, P, Content.Length)

									mapTile.UnlockBits(mapTileLock)

									' A tile made only of template pixels is not written, so areas
									' outside every section leave no colour file.
									If hasSection Then
										mapTile.Save(colorOutputPath, ImageFormat.Png)
									End If
								End Using
							End If

						Catch ex As Exception
							' Any failure marks the whole run as failed, but the loops go on with
							' the next tile.
							result = False
						End Try
					End If
				Next
			Next

			' The template stays locked through all tiles and is released only once here.
			singleSection.UnlockBits(sourceLock)

		End Using

		Return result

	End Function

	''' <summary>
	''' Returns a new greyscale copy drawn through backgroundStyleAttributes, which the caller must
	''' dispose; Nothing in gives Nothing out.
	''' </summary>
	Protected Overridable Function GetBackgroundImage(ByVal background As Bitmap) As Bitmap

		If background IsNot Nothing Then
			Dim mapTile = New Bitmap(background.Width, background.Height, PixelFormat.Format32bppArgb)
			Using canvas = System.Drawing.Graphics.FromImage(mapTile)
				canvas.DrawImage(background, New System.Drawing.Rectangle(0, 0, background.Width, background.Height), 0, 0,
								   background.Width, background.Height, GraphicsUnit.Pixel, Me.backgroundStyleAttributes)
			End Using
			Return mapTile

		Else
			Return Nothing

		End If

	End Function

	''' <summary>
	''' Fills each four-byte pixel with 255 in its first three bytes and 192 in the fourth. The
	''' offset (Y * size + X) * 4 assumes rows packed without padding.
	''' </summary>
	Protected Function GetWhiteOverlay() As Bitmap

		Dim tileEditable As New EditableBitmap(Me.pixelsOfTilePerDimension, Me.pixelsOfTilePerDimension)
		tileEditable.BeginWrite()

		For Y As Integer = 0 To Me.pixelsOfTilePerDimension - 1
			For X As Integer = 0 To Me.pixelsOfTilePerDimension - 1
				' For example, with 256-pixel tiles, X = 1 and Y = 2 give offset (2 * 256 + 1) * 4
				' = 2052.
				Dim pOff As Integer = (Y * Me.pixelsOfTilePerDimension + X) * 4
				tileEditable.Values(pOff) = 255
				tileEditable.Values(pOff + 1) = 255
				tileEditable.Values(pOff + 2) = 255
				tileEditable.Values(pOff + 3) = 192
			Next
		Next

		tileEditable.EndWrite()
		Return tileEditable.Bitmap

	End Function

	''' <summary>
	''' Finds the first section whose box contains the point, edges included, so where sections
	''' overlap the earlier one in Sections wins. The west edge is UpperLeft easting, the east edge
	''' is LowerRight easting, the south edge is LowerLeft northing and the north edge is UpperRight
	''' northing.
	''' </summary>
	Protected Function GetPixel(utmPoint As CoordinateTransformation.PlanePoint) As Color?
		Dim useChart As PcMap.PcMap.Chart
		Dim sec = (From s In Me.mapToProduce.Sections Where utmPoint.Easting >= s.BoundingBox.UpperLeft.UTMEasting And
				  utmPoint.Easting <= s.BoundingBox.LowerRight.UTMEasting And utmPoint.Northing >= s.BoundingBox.LowerLeft.UTMNorthing And
				  utmPoint.Northing <= s.BoundingBox.UpperRight.UTMNorthing).FirstOrDefault
		If sec IsNot Nothing Then
			' A section with no matched chart yields no colour, and the caller falls back to the
			' template.
			If Not Me.charts.TryGetValue(sec, useChart) Then Return Nothing
			Try
				' Exceptions from the chart are swallowed, so that pixel falls back instead of
				' failing the tile.
				Return useChart.GetColorOfPixelFromUTM(utmPoint)
			Catch ex As Exception
				Return Nothing
			End Try
		Else
			Return Nothing
		End If
	End Function

End Class
