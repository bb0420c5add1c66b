Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' A CH4 DS96 single chart kachel information class<br/>
''' </summary>
''' <remarks></remarks>
Partial Public Class ChartKachel
	Implements IDisposable

	Protected myFilename As String
	Protected myCol As Integer
	Protected myRow As Integer
	Protected myCols As Integer
	Protected myRows As Integer
	Protected myPixelCols As Integer
	Protected myPixelRows As Integer
	Protected myPixelSpxv As Integer
	Protected myPixelLvno As Integer
	Protected myPixelNcol As Integer
	Protected myChartColor As ChartHeaderColor
	Protected myColorLow As Byte
	Protected myColorHigh As Byte
	Protected myColorFlag As ChartColorFlag
	Protected myGraphics As Graphics
	Protected myDestRect As Rectangle
	Protected mySrcRect As Rectangle

	''' <summary>
	''' Create the chart kachel for the specified file position
	''' </summary>
	''' <remarks></remarks>
	Public Sub New(ByVal Filename As String, ByVal Col As Integer, ByVal Row As Integer,
	ByVal Cols As Integer, ByVal Rows As Integer,
	ByVal PixelCols As Integer, ByVal PixelRows As Integer,
	 ByVal PixelSpxv As Integer, ByVal PixelLvno As Integer, ByVal PixelNcol As Integer,
	 ByVal ChartColor As ChartHeaderColor)

		myFilename = Filename
		myCol = Col
		myRow = Row
		myCols = Cols
		myRows = Rows
		myPixelCols = PixelCols
		myPixelRows = PixelRows
		myPixelSpxv = PixelSpxv
		myPixelLvno = PixelLvno
		myPixelNcol = PixelNcol
		myChartColor = ChartColor
		myColorLow = 0
		myColorHigh = 255
		myColorFlag = ChartColorFlag.Colored

	End Sub

	''' <summary>
	''' get the filename
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property FileName() As String
		Get
			Return myFilename
		End Get
	End Property


	''' <summary>
	''' get the chart kachel col value
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Col() As Integer
		Get
			Return myCol
		End Get
	End Property

	''' <summary>
	''' get the chart kachel row value
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Row() As Integer
		Get
			Return myRow
		End Get
	End Property

	''' <summary>
	''' get or set the chart kachel color low value
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ColorLow() As Byte
		Get
			Return myColorLow
		End Get
		Set(ByVal Value As Byte)
			If myColorLow <> Value Then
				myColorLow = Value
				myData = Nothing
				KachelImage = Nothing
			End If
		End Set
	End Property

	''' <summary>
	''' get or set the chart kachel color high value
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ColorHigh() As Byte
		Get
			Return myColorHigh
		End Get
		Set(ByVal Value As Byte)
			If myColorHigh <> Value Then
				myColorHigh = Value
				myData = Nothing
				KachelImage = Nothing
			End If
		End Set
	End Property


	''' <summary>
	''' get or set the chart kachel color flag
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ColorFlag() As ChartColorFlag
		Get
			Return myColorFlag
		End Get
		Set(ByVal Value As ChartColorFlag)
			If myColorFlag <> Value Then
				myColorFlag = Value
				myData = Nothing
				KachelImage = Nothing
			End If
		End Set
	End Property


	''' <summary>
	''' get or set the kachel graphics device
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property Graphics() As Graphics
		Get
			Return myGraphics
		End Get
		Set(ByVal Value As Graphics)
			myGraphics = Value
		End Set
	End Property

	''' <summary>
	''' get or set the chart kachel destination rect
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property DestRect() As Rectangle
		Get
			Return myDestRect
		End Get
		Set(ByVal Value As Rectangle)
			myDestRect = Value
		End Set
	End Property

	''' <summary>
	''' get or set the chart kachel source rect
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SrcRect() As Rectangle
		Get
			Return mySrcRect
		End Get
		Set(ByVal Value As Rectangle)
			mySrcRect = Value
		End Set
	End Property

	Private myData() As Byte = Nothing
	Private myDataColored As Boolean = False
	Private KachelImage As Bitmap = Nothing

	''' <summary>
	''' get the chart kachel bitmap
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property KachelBitmap() As Bitmap
		Get
			If ReadData() = 0 Then SetKachelDataColor()
			If Not IsNothing(myData) Then
				If IsNothing(KachelImage) Then CreateKachelBitmap()
			End If
			Return KachelImage
		End Get
	End Property

	''' <summary>
	''' get the chart kachel data
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Data() As Byte()
		Get
			If ReadData() = 0 Then
			End If
			Return myData
		End Get
	End Property

	''' <summary>
	''' get the chart kachel pixel value
	''' </summary>
	''' <param name="x">x value</param>
	''' <param name="y">y value</param>
	''' <returns>pixel value</returns>
	''' <remarks></remarks>
	Public Function GetPixel(ByVal x As Integer, ByVal y As Integer) As Integer
		Dim Pixel As Integer = 0
		If ReadData() = 0 Then
			Dim vStream As MemoryStream = New MemoryStream(myData)
			Dim vReader As BinaryReader = New BinaryReader(vStream)
			vStream.Seek((y * myPixelCols + x) * 2, SeekOrigin.Begin)
			Pixel = vReader.ReadInt16
			vReader.Dispose()
			vStream.Close()
			vStream.Dispose()
		End If
		Return Pixel
	End Function

	''' <summary>
	''' draw the chart kachel
	''' </summary>
	''' <remarks></remarks>
	Public Sub Draw()
		If ReadData() = 0 Then SetKachelDataColor()
		If Not IsNothing(myData) Then
			If IsNothing(KachelImage) Then CreateKachelBitmap()
		End If
		If Not IsNothing(KachelImage) Then DrawKachel()
	End Sub

	''' <summary>
	''' save the chart kachel as bmp image <br/>
	''' </summary>
	''' <param name="Filename">filename with*.bmp or *.ctk extension</param>
	''' <remarks></remarks>
	Public Sub Save(ByVal Filename As String)
		If ReadData() = 0 Then SetKachelDataColor()
		If Not IsNothing(myData) Then
			If IsNothing(KachelImage) Then CreateKachelBitmap()
		End If
		If Not IsNothing(KachelImage) Then
			KachelImage.RotateFlip(RotateFlipType.RotateNoneFlipY)
			Try
				KachelImage.Save(Filename, ImageFormat.Bmp)
			Finally
				KachelImage.RotateFlip(RotateFlipType.RotateNoneFlipY)
			End Try
		End If
	End Sub

	''' <summary>
	''' Read the chart kachel data
	''' </summary>
	''' <remarks></remarks>
	Private Function ReadData() As Integer
		Dim Err As Integer = 0

		If IsNothing(myData) AndAlso myFilename <> "" Then

			Dim vStream As FileStream = Nothing
			Dim vReader As BinaryReader = Nothing
			Dim b() As Byte = Nothing
			Dim Offset As Integer
			Dim Length As Integer

			Try
				vStream = New FileStream(myFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
				vReader = New BinaryReader(vStream)
				' lese den Offset
				vStream.Seek((myRow * myCols + myCol) * 4, SeekOrigin.Begin)
				Offset = vReader.ReadInt32
				' lese Die Länge
				vStream.Seek((myRows * myCols + myRow * myCols + myCol) * 4, SeekOrigin.Begin)
				Length = vReader.ReadInt32

				If Length > 0 Then
					ReDim b(Length - 1)
					vStream.Seek(Offset, SeekOrigin.Begin)
					vStream.Read(b, 0, Length)
				End If
			Catch ex As Exception
				Err = 1
			Finally
				If Err = 1 Then b = Nothing
				Try
					If Not IsNothing(vReader) Then vReader.Dispose()
					If Not IsNothing(vStream) Then
						vStream.Close()
						vStream.Dispose()
					End If
				Catch ex As Exception
				End Try

			End Try

			If Err = 0 Then

				'Callmethode der Dekodierung aufrufen
				Dim TileLengthDecompressed As Integer = (myPixelRows * myPixelCols * myPixelSpxv) \ 8
				If myPixelLvno > 0 Then TileLengthDecompressed *= myPixelLvno

				b = GetKachelDataDecompressed(b, TileLengthDecompressed)
				If IsNothing(b) Then Err = 2

				If Err = 0 Then myData = GetKachelDataPlanesRearrange(b, TileLengthDecompressed, myPixelLvno)
				myDataColored = False

			End If
		End If

		Return Err

	End Function

	''' <summary>
	''' Decompresses a chart kachel  from b (LZW)
	'''	and returns b2
	''' </summary>
	''' <param name="KachelData">Kachel Data (compressed), Output not initialized data</param>
	''' <param name="TileLengthDecompressed">Length of decompressed kachel data</param>
	''' <returns>b2 Nothing = errorr</returns>
	''' <remarks></remarks>
	Private Shared Function GetKachelDataDecompressed(ByVal KachelData() As Byte, ByVal TileLengthDecompressed As Integer) As Byte()

		Dim b2() As Byte = Nothing

		Dim err As Integer = 0

		If (TileLengthDecompressed > 0) Then

			Dim vDecoder As LZWDecoder = New LZWDecoder()

			ReDim b2(TileLengthDecompressed - 1)

			Try
				err = vDecoder.Decompress(KachelData, KachelData.Length, b2, TileLengthDecompressed)
			Catch ex As Exception
				err = 1
			End Try

		Else

			b2 = KachelData

		End If

		If err <> 0 Then b2 = Nothing

		Return b2

	End Function

	''' <summary>
	''' Rearrange the planes b to b2
	''' </summary>
	''' <param name="KachelData">Kachel Data (uncompressed), Output not initialized data</param>
	''' <param name="TileLength">Length of uncompressed kachel data</param>
	''' <returns>b2 Nothing = error</returns>
	''' <remarks></remarks>
	Private Shared Function GetKachelDataPlanesRearrange(ByVal KachelData() As Byte, ByVal TileLength As Integer, ByVal Planes As Integer) As Byte()

		Dim b2() As Byte = Nothing

		Dim err As Integer = 0

		If Planes > 1 Then

			If TileLength Mod Planes = 0 Then

				Dim iq As Integer = TileLength / Planes

				Try
					ReDim b2(TileLength - 1)
				Catch ex As Exception
					err = 1
				End Try

				If err = 0 Then
					Dim i As Integer
					Dim k As Integer
					For i = 0 To iq - 1
						For k = 0 To Planes - 1
							b2(i * Planes + k) = KachelData(k * iq + i)
						Next k
					Next i
				End If

			Else

				b2 = KachelData

			End If

		Else

			b2 = KachelData

		End If

		Return b2

	End Function

	''' <summary>
	''' set the chart kachel color data
	''' </summary>
	''' <remarks></remarks>
	Private Sub SetKachelDataColor()

		If Not IsNothing(myData) AndAlso Not myDataColored Then
			myDataColored = True

			If myPixelNcol = 0 Then

				Dim gray As Byte
				Dim c As Double
				Dim i As Integer

				Select Case myColorFlag

					Case ChartColorFlag.Colored
						If myColorLow > 0 Or myColorHigh < 255 Then
							c = CType(myColorHigh - myColorLow, Byte) / 255.0#
							For i = 0 To myPixelCols * myPixelRows * myPixelLvno - 1
								myData(i) = myColorLow + c * myData(i)
							Next
						End If

					Case ChartColorFlag.Grayed
						c = CType(myColorHigh - myColorLow, Byte) / 255.0#
						For i = 0 To myPixelCols * myPixelRows - 1
							gray = myColorLow + c * (0.2 * myData(3 * i) + 0.3 * myData(3 * i + 1) + 0.5 * myData(3 * i + 2))
							myData(3 * i) = gray
							myData(3 * i + 1) = gray
							myData(3 * i + 2) = gray
						Next

					Case ChartColorFlag.Monochrome
						For i = 0 To myPixelCols * myPixelRows - 1
							gray = 0.2 * myData(3 * i) + 0.3 * myData(3 * i + 1) + 0.5 * myData(3 * i + 2)
							If gray < 160 Then gray = 0 Else gray = 255
							myData(3 * i) = gray
							myData(3 * i + 1) = gray
							myData(3 * i + 2) = gray
						Next

				End Select

			End If

		End If

	End Sub

	''' <summary>
	''' create the chart kachel bitmap
	''' </summary>
	''' <remarks></remarks>
	Private Sub CreateKachelBitmap()

		KachelImage = GetChartKachelBitmap()

		If Not IsNothing(KachelImage) Then
			Dim bmpData As System.Drawing.Imaging.BitmapData
			Dim r As Rectangle
			Dim TileLengthDecompressed As Integer = (myPixelRows * myPixelCols * myPixelSpxv) \ 8
			If myPixelLvno > 0 Then TileLengthDecompressed *= myPixelLvno

			r = New Rectangle(0, 0, KachelImage.Width, KachelImage.Height)
			bmpData = KachelImage.LockBits(r, ImageLockMode.WriteOnly, KachelImage.PixelFormat)
			Dim BufferLength As Long = CLng(Abs(bmpData.Stride)) * CLng(bmpData.Height)
			Dim CopyLength As Long = Min(CLng(TileLengthDecompressed), Min(CLng(myData.Length), BufferLength))
			If CopyLength > 0 Then
				System.Runtime.InteropServices.Marshal.Copy(myData, 0, bmpData.Scan0, CInt(CopyLength))
			End If
			KachelImage.UnlockBits(bmpData)
		End If

	End Sub

	''' <summary>
	''' draw the chart kachel bitmap
	''' </summary>
	''' <remarks></remarks>
	Private Sub DrawKachel()
		If Not IsNothing(myGraphics) Then
			myGraphics.DrawImage(KachelImage, myDestRect, mySrcRect, GraphicsUnit.Pixel)
		End If
	End Sub

	Private disposedValue As Boolean ' To detect redundant calls

	' IDisposable
	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then
			If Not IsNothing(KachelImage) Then KachelImage.Dispose()
		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

End Class
