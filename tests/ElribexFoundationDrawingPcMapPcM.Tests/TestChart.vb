Imports System.IO

''' <summary>
''' Writes a small chart for the tests: one 128 × 128 tile of 8-bit palette pixels (left half
''' index 0 = red, right half index 1 = blue), covering 9°–9.0128° E and 50°–50.0128° N at 10000
''' pixels per degree. The tile file holds the offset and length tables and the tile, LZW-coded
''' as literal codes of 9 bits with a clear code every 200 literals.
''' rows and ncol change the tile height and the number of palette colours (0 = no palette).
''' </summary>
Public NotInheritable Class TestChart
    Public Const Size As Integer = 128

    Public Shared Function Write(folder As String, name As String, Optional rows As Integer = Size, Optional ncol As Integer = 2) As String
        Dim header As String = Path.Combine(folder, name & ".chh")
        Dim lines As String() = {
            "[GENERAL]", "CHID = TEST CHART", "TIWE = 1", "TINS = 1", "COLS = " & Size, "ROWS = " & rows, "SPXV = 8", "LVNO = 1",
            "LV(0) = colour", "SCAL = 1", "RODI = 0",
            "[GEODETIC]", "ELLI = WGS84", "GDAT = WGS84", "PROJ = GEO",
            "[TRANSFORM]", "MECL = POLY", "NCCL = 3", "CL(0) = 9", "CL(1) = 0.0001", "CL(2) = 0",
            "MERP = POLY", "NCRP = 3", "RP(0) = 50", "RP(1) = 0", "RP(2) = 0.0001",
            "MELC = POLY", "NCLC = 3", "LC(0) = -90000", "LC(1) = 10000", "LC(2) = 0",
            "MEPR = POLY", "NCPR = 3", "PR(0) = -500000", "PR(1) = 0", "PR(2) = 10000",
            "[BOUNDING]", "LON1 = 0090000.00", "LAT1 = 0500046.08", "LON2 = 0090046.08", "LAT2 = 0500046.08",
            "LON3 = 0090046.08", "LAT3 = 0500000.00", "LON4 = 0090000.00", "LAT4 = 0500000.00",
            "[COLOR]", "CODE = RGB", "NCOL = " & ncol, "R(0) = 255", "G(0) = 0", "B(0) = 0", "R(1) = 0", "G(1) = 0", "B(1) = 255"}
        File.WriteAllText(header, String.Join(vbCrLf, lines) & vbCrLf)

        Dim pixels(Size * rows - 1) As Byte
        For row As Integer = 0 To rows - 1
            For col As Integer = Size \ 2 To Size - 1
                pixels(row * Size + col) = 1
            Next
        Next
        Dim tile As Byte() = EncodeLiterals(pixels)
        Using w As New BinaryWriter(File.Create(Path.Combine(folder, name & ".chD")))
            w.Write(8)
            w.Write(tile.Length)
            w.Write(tile)
        End Using
        Return header
    End Function

    Private Shared Function EncodeLiterals(data As Byte()) As Byte()
        Dim codes As New List(Of Integer)
        For i As Integer = 0 To data.Length - 1
            If i Mod 200 = 0 Then codes.Add(256)
            codes.Add(data(i))
        Next
        Dim result As New List(Of Byte) From {&H10, &H0, CByte(data.Length >> 8), CByte(data.Length And &HFF)}
        Dim buffer As Integer = 0, bits As Integer = 0
        For Each code As Integer In codes
            buffer = (buffer << 9) Or code
            bits += 9
            While bits >= 8
                result.Add(CByte((buffer >> (bits - 8)) And &HFF))
                bits -= 8
            End While
            buffer = buffer And ((1 << bits) - 1)
        Next
        If bits > 0 Then result.Add(CByte((buffer << (8 - bits)) And &HFF))
        result.AddRange(New Byte(7) {})
        Return result.ToArray()
    End Function
End Class
