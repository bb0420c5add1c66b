Imports System.Threading
Imports System.Drawing
Imports System.IO

''' <summary>
''' PcMapDataLight, Charts helper class with more static creations as previously
''' </summary>
''' <remarks></remarks>
Public Class Charts

	''' <summary>
	''' Load the charts in the search path into a PcMapDataList
	''' </summary>
	''' <param name="SearchPath">search path (starting path and below)</param>
	''' <returns>maps list</returns>
	''' <remarks></remarks>
	Public Shared Function LoadCharts(SearchPath As String, Optional isAbsolutePath As Boolean = False) As List(Of Chart)
		LoadCharts = New List(Of Chart)
		If SearchPath <> "" Then
			If Right(SearchPath, 1) <> System.IO.Path.DirectorySeparatorChar Then SearchPath += System.IO.Path.DirectorySeparatorChar
			If Not isAbsolutePath Then SearchPath = SearchPath & "chart" & System.IO.Path.DirectorySeparatorChar

			Dim fileExtension As String = "chh"
			If Directory.Exists(SearchPath) Then
				For Each strfilename As String In Directory.GetFiles(SearchPath,
				   "*." & fileExtension, IO.SearchOption.TopDirectoryOnly)
					Dim LD As New Chart(strfilename)
					LoadCharts.Add(LD)
				Next
			End If
		End If
	End Function

	''' <summary>
	''' Load the terrain in the search path into a PcMapDataList
	''' </summary>
	''' <param name="SearchPath">search path (starting path and below)</param>
	''' <returns>maps list</returns>
	''' <remarks></remarks>
	Public Shared Function LoadTerrains(SearchPath As String) As List(Of Chart)
		LoadTerrains = New List(Of Chart)

		If Not String.IsNullOrEmpty(SearchPath) Then
			If Not SearchPath.EndsWith(System.IO.Path.DirectorySeparatorChar) Then SearchPath += System.IO.Path.DirectorySeparatorChar

			If Directory.Exists(SearchPath) Then
				Dim fileExtension As String = "teh"
				For Each strfilename As String In Directory.GetFiles(SearchPath,
				   "*." & fileExtension, IO.SearchOption.TopDirectoryOnly)
					Dim LD As New Chart(strfilename)
					LoadTerrains.Add(LD)
				Next
			End If
		End If

	End Function


	'***************************************************************************
	'* Subroutine  : DrawMap
	'* Aufgabe     : zeichnt die übergebene Karte auf die übergebene Grafik
	'***************************************************************************

	''' <summary> draw the specified chart </summary>
	''' <param name="Chart">chart</param>
	''' <param name="grfx">graphics</param>
	''' <param name="ClientSize">size</param>
	''' <param name="ChartX"></param>
	''' <param name="ChartY"></param>
	''' <param name="ZoomAndScale"></param>
	''' <param name="LoColor"></param>
	''' <param name="HiColor"></param>
	''' <remarks></remarks>
	Public Shared Sub DrawPcMapDataChart(Chart As Chart, grfx As Graphics, ClientSize As Size,
		ChartX As Double, ChartY As Double, Optional ZoomAndScale As Double = 1.0,
		Optional LoColor As Byte = 0, Optional HiColor As Byte = 255, Optional ColorFlag As ChartColorFlag = ChartColorFlag.Colored,
		  Optional ct As CancellationToken = Nothing)

		If Chart IsNot Nothing Then Chart.DrawPcMapDataChart(grfx, ClientSize, ChartX, ChartY, ZoomAndScale, LoColor, HiColor, ColorFlag, ct)

	End Sub

	''' <summary> draw the specified charts</summary>
	''' <param name="Chart"></param>
	''' <param name="grfx"></param>
	''' <param name="ClientSize"></param>
	''' <param name="SphL">Laenge</param>
	''' <param name="SphB">Breite</param>
	''' <param name="ZoomAndScale">zoom faktor</param>
	''' <param name="LoColor"></param>
	''' <param name="HiColor"></param>
	''' <remarks></remarks>
	Public Shared Sub DrawPcMapDataChartSph(Chart As Chart, grfx As Graphics, ClientSize As Size,
		SphL As Double, SphB As Double, Optional ZoomAndScale As Double = 1.0,
		Optional LoColor As Byte = 0, Optional HiColor As Byte = 255, Optional ColorFlag As ChartColorFlag = ChartColorFlag.Colored,
		  Optional ct As CancellationToken = Nothing)

		If Chart IsNot Nothing Then Chart.DrawPcMapDataChartSph(grfx, ClientSize, SphL, SphB, ZoomAndScale, LoColor, HiColor, ColorFlag, ct)

	End Sub

End Class

''' <summary>
''' LZW Decoder
''' </summary>
''' <remarks></remarks>
Friend Class LZWDecoder

#Region " Source code"

	Protected Const NOERR As Integer = 0
	Protected Const ILLEGAL_LZW_CODE As Integer = (-9 * 15)
	Protected Const DEKOMPR_EOI As Integer = (-9 * 15 - 3)
	Protected Const MAX_ANZ_CODES As Integer = 4096
	' Maximaler Zeichencode   
	Protected Const ZEICHENGROESSE As Integer = 8

	' Zeichengroesse (Bits)
	'Typedef aller LZW-relevanten Daten
	'typedef struct
	'{
	'	unsigned char *input;   // Pointer auf Input-Array
	'	int input_len;          // Laenge des Input-Arrays
	'	uchar *output;          // Pointer auf Output-Array
	'	long output_len;        // Laenge des Output-Arrays (erwartete Ausgabegroesse)
	'	int actual_out_len;     // Tatsächliche Anzahl dekomprimierter Bytes
	'	int codetab_length;     // Länge oder Anzahl Codes  (Parameter DS96)
	'	int codesize;          // Größe eines Output-Data-Record-LZW-Cocdes in Bits
	'	uint codemask;          // Bitmaske zum Maskieren der aktuellen Codelänge aus dem
	'													// 32-BIT-Puffer
	'	uint clearcode;			// Wurzelzeichencode (Initialisierungszwang)
	'	uint availcode;			// Gerade verfügbarer Code 
	'	uint lastcode;			// Letzter aktiver Code im Dekompressions-Loop
	'	int outptr;             // Auf Outputzeichenpositionsanzeiger
	'								} LZW_DATA;
	Protected Structure LZW_DATA
		Public input() As Byte
		Public input_len As Integer
		Public output() As Byte
		Public output_len As Integer
		Public actual_out_len As Integer
		Public codetab_length As Integer
		Public codesize As Integer
		Public codemask As UInt16
		Public clearcode As UInt16
		Public availcode As UInt16
		Public lastcode As UInt16
		Public outptr As Integer
	End Structure

#End Region

	'Dekkompressionsroutine
	Private prefixctab() As UInt16 ' Zeichen-Prefix-Liste
	Private suffixctab() As Byte ' Zeichen-Suffix-Liste
	Private stack() As Byte

	Protected lzw As LZW_DATA
	Private c_code As Byte

	''' <summary>
	''' Dekompressionsroutine des LZW-Algorithmus <br/>
	''' Ueberfuehrt den komprimierten Datenstrom <br/>
	''' in den dekomprimierten Output-Datenstrom. <br/>
	''' Speicherung des Input-Arrays im lzw-Record <br/>
	''' Ablage der Output-Daten im lzw-Record <br/>
	''' Anschliessende Uebergabe des Zeigers an das  <br/>
	''' Output-Array an den aufrufenden Z-Fiddled-Algorithmus
	''' </summary>
	''' <param name="inp">Input-Array (Verschiebungscodes+Ableitungs- bzw. Kompressionscodes)</param>
	''' <param name="inp_len">Laenge des Inputarrays (in Zeichen)</param>
	''' <param name="out">Output-Array</param>
	''' <param name="out_len">Laenge des Output-Arrays (in Bytes)</param>
	''' <returns>0 = OK, ungleich 0 = System-Fehler</returns>
	''' <remarks></remarks>
	Public Function Decompress(ByVal inp As Byte(), ByVal inp_len As Integer, ByVal out As Byte(), ByVal out_len As Integer) As Integer

		Dim err As Integer = NOERR

		Dim i As Integer
		Dim n As Integer

		Dim code As UInt16
		Dim testBit As UInt32
		Dim newbyte As Integer
		Dim inbyte As UInt32
		Dim offset As UInt32 = 0
		Dim offs As Integer = 0

		ReDim prefixctab(MAX_ANZ_CODES - 1)
		ReDim suffixctab(MAX_ANZ_CODES - 1)
		ReDim stack(MAX_ANZ_CODES - 1)

		'Speicherung der Input-Daten im LZW-Record
		lzw.input = inp
		lzw.input_len = inp_len

		'Speicherung der Output-Daten im LZW-Record
		lzw.output = out

		i = 0
		lzw.outptr = 0
		lzw.actual_out_len = 0

		'Nummer der Codes (z.B. Kopfdatum: 'DS96')
		lzw.codetab_length = inp(i)
		lzw.codetab_length <<= 8
		i += 1
		lzw.codetab_length += inp(i)
		i += 1

		'Decodierung der globalen Ausgabegroesse, um den Algorithmus zu beenden
		If (lzw.codetab_length Mod 2 <> 0) Then
			lzw.codetab_length -= 1

			'Anzahl dekomprimierter Zeichen
			lzw.output_len = inp(i)
			lzw.output_len <<= 24
			i += 1
			newbyte = inp(i)
			newbyte <<= 16
			lzw.output_len += newbyte
			i += 1
			newbyte = inp(i)
			newbyte <<= 8
			lzw.output_len += newbyte
			i += 1
			lzw.output_len += inp(i)
			i += 1
		Else

			lzw.output_len = inp(i)
			lzw.output_len <<= 8
			i += 1
			lzw.output_len += inp(i)
			i += 1
		End If

		lzw.clearcode = MAX_ANZ_CODES \ 16	'Code 256
		lzw.availcode = lzw.clearcode + 2 'Code 258
		lzw.lastcode = lzw.codetab_length

		'Codegroessen-Ermittlung: Codegroesse in Bits (initial 9)
		lzw.codesize = ZEICHENGROESSE + 1
		'Bei Startcode ist lzw.codemask=0x1ff für 9 aktuell gueltige Bits
		lzw.codemask = ((1 << lzw.codesize) - 1)
		testBit = &HFFFFFFFFL
		'Aufbau Codetabelle (Root=Wurzel)
		For code = 0 To lzw.clearcode - 1
			prefixctab(code) = lzw.codetab_length
			suffixctab(code) = code
		Next

		''
		'' LE-Dekomprimierungsschleife mit lzw.input_len Eingabebytes
		''
		For n = i + 1 To lzw.input_len

			'Einlesen lzw.codesize Bits vom Input-Array und Rechtschift 32-Bit-Container
			'auf lzw.codesize Bits
			'Immer auf das n-erste Byte
			inbyte = inp(i)
			'Unterste 8-Bits an eine 32-BIT-Integer-Stelle schieben
			inbyte <<= (24 - offs)
			offset += inbyte
			i += 1

			'Nachschieben der Bits in den 32 Bit langen Puffer entsprechend von iPos
			offs += ZEICHENGROESSE

			'Dekomprimierung aller Bytes oder Abbruch entsprechend lzw.input_len 
			Do While Not (offs < lzw.codesize)

				'Sofortige Rechtsverschiebung um 32-lzw.codesize --> short

				code = CType(((offset And (testBit - lzw.codemask)) >> (32 - lzw.codesize)), UInt16)
				'Entfernen der bereits verarbeiten 9 Bits
				offset <<= lzw.codesize
				'Anzahl der Verarbeiteten Bit abziehen
				offs -= lzw.codesize

				'Ausgabe der LZW-Decodierten Daten in das Output-Array
				err = CreateData(code)

				If err = ILLEGAL_LZW_CODE Then Return err

				'Abbruch der Dekomprimierung mit Fehler bei Ueberschreiben
				If err = DEKOMPR_EOI Then
					' Ausgabelaenge erreicht durch LZW-Decodierten Daten in das Output-Array
					' an der Stelle (nBitSize - 1 )
					' und bearbeitet alle Bits Ende ( input_len-1 ) 
					offs = lzw.codesize - 1
					n = lzw.input_len + 1
					err = NOERR
				End If

			Loop

		Next n

		out_len = lzw.actual_out_len

		Return err

	End Function

	''' <summary>
	''' Ablage der dekodierten Daten im Output-Array
	''' </summary>
	''' <param name="code">Code = 9 signifikante Bits vom Input-Data-Array</param>
	''' <returns>NOERR = 0 oder ILLEGAL_LZW_CODE=(-9*15</returns>
	''' <remarks></remarks>
	Private Function CreateData(ByVal code As UInt16) As Integer

		'Zeiger auf Bearbeitungsort im Stack-Array
		Dim sp As Integer = 0

		'Codegroessen-Ermittlung: Codegroesse in Bits (initial 9)
		'Ermittlung eine Bitmaske, die als Verknüpfung mit unserm Code-Inputpuffer
		'als Anzahl der ersten signifikanten Bits (i.d.R. 9) verwendet wird
		' = (1 << (clineit)) -1; z.B. 511(9 Bits)

		'Loeschen Bedingt durch Code 256 (MAX_ANZ_CODES/16 = Wurzel)
		If (code = lzw.clearcode) Then

			'Codegroesse in Bits (initial 9)
			lzw.codesize = ZEICHENGROESSE + 1
			lzw.codemask = ((1 << lzw.codesize) - 1)
			lzw.availcode = lzw.clearcode + 2
			lzw.lastcode = lzw.codetab_length

			c_code = 0

			Return NOERR

		End If

		'LZW-Dekompressionsablauf Beginn
		If (code <= lzw.availcode) Then

			'Kein Prefixflag gesetzt, d.h. MAX_ANZ_CODES begrenztes Fortsetzungsbyte
			If (lzw.lastcode = lzw.codetab_length) Then

				c_code = suffixctab(code)
				lzw.output(lzw.outptr) = c_code
				lzw.outptr += 1
				lzw.actual_out_len += 1
				If (lzw.actual_out_len = lzw.output_len) Then Return DEKOMPR_EOI

				lzw.lastcode = code
				Return NOERR
			End If

			Dim incode As UInt16 = code

			'Prefixflag gesetzt, d.h. >= MAX_ANZ_CODES 
			If (code = lzw.availcode) Then

				'Stackbelegung vorbereiten
				stack(sp) = c_code
				sp += 1
				code = lzw.lastcode
			End If

			'Prefix- und Suffixbytes mehrfach auslesen und dem Stack uebergeben
			Do While (code > lzw.clearcode)
				'Suffixzeichenzugriff
				stack(sp) = suffixctab(code)
				'Naechster Prefix
				sp += 1
				code = prefixctab(code)
			Loop

			c_code = suffixctab(code)
			stack(sp) = c_code
			sp += 1

			prefixctab(lzw.availcode) = lzw.lastcode
			suffixctab(lzw.availcode) = c_code

			If (lzw.availcode < lzw.codetab_length) Then
				lzw.availcode += 1
			End If

			If ((lzw.availcode And lzw.codemask) = 0 And (lzw.availcode < lzw.codetab_length)) Then
				lzw.codesize += 1
				lzw.codemask += lzw.availcode
			End If

			lzw.lastcode = incode

			'Stackabzug und Ablage in Ausgabearray
			Do While sp > 0

				sp -= 1
				lzw.output(lzw.outptr) = stack(sp)
				lzw.outptr += 1
				lzw.actual_out_len += 1

				'Abbruch bei Erreichung der Ausgabelaenge
				If (lzw.actual_out_len = lzw.output_len) Then

					Return DEKOMPR_EOI

				End If

			Loop

			Return NOERR

		End If
		'LZW-Fehlermeldung
		Return ILLEGAL_LZW_CODE

	End Function

End Class
