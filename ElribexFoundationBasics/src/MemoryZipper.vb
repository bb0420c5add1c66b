Imports System.IO
Imports System.Text
Imports System.IO.Compression

''' <summary>
''' Holds only Shared members, and MustInherit keeps it from being created with New. Each Zip
''' overload flattens its input to bytes and hands it to Compress. Each UnZipTo* function calls
''' Decompress and rebuilds the type, so zip and unzip calls must agree on Mode, PW and element
''' type.
''' </summary>
Public MustInherit Class MemoryZipper
    ''' <summary>
    ''' Selects where the key for the byte mixing in Compress and Decompress comes from; GetPassword
    ''' turns each value into a key string.
    ''' </summary>
    Enum ZipMode
        ''' <summary>
        ''' only compressed, no protection
        ''' </summary>
        ''' <remarks></remarks>
        Standard

        ''' <summary>
        ''' Uses the caller's PW unchanged; an empty PW means no byte mixing at all, the same as
        ''' Standard.
        ''' </summary>
        Pathword
        ''' <summary>
        ''' The key is the machine name, so unzipping needs the same machine name as zipping.
        ''' </summary>
        ForThisMachine
        ''' <summary>
        ''' The key is the user name after the last backslash, so the same account name gives the
        ''' same key on any machine or domain.
        ''' </summary>
        ForThisUser
        ''' <summary>
        ''' The key is the full user name, including any domain or machine prefix before the
        ''' backslash.
        ''' </summary>
        ForThisUserOnThisMachine
        ''' <summary>
        ''' temporary protection from bypassing system password logic within excel 2010/2013
        ''' </summary>
        ''' <remarks></remarks>
        Protected2013
    End Enum

    ''' <summary>
    ''' Chooses what Decompress and the typed UnZipTo* functions do with data they cannot unpack:
    ''' ThrowExeption raises an exception, ReturnNothing returns Nothing, and Mimikry returns
    ''' random-looking data of the requested type instead of signalling failure.
    ''' </summary>
    Enum UnZipErrorTreatment
        ThrowExeption
        ReturnNothing
        Mimikry
    End Enum
#Region " private Functions"
    ''' <summary>
    ''' Turns Mode and PW into the key string that Compress and Decompress mix into the data; an
    ''' empty result turns mixing off. Both sides call it, so the key must resolve to the same
    ''' string at zip and unzip time.
    ''' </summary>
    Private Shared Function GetPassword(ByVal Mode As ZipMode, ByVal PW As String) As String
        Select Case Mode
            Case ZipMode.Pathword
                ' leave as is
            Case ZipMode.Protected2013
                ' A fixed key string that ignores the caller's PW.
                PW = "PROTECTED2013_KEY_PLACEHOLDER"
            Case ZipMode.ForThisMachine
                PW = Environment.MachineName
            Case ZipMode.ForThisUserOnThisMachine
                PW = My.User.Name
            Case ZipMode.ForThisUser
                ' Keeps the text after the last backslash: for "DOMAIN\alice" InStrRev returns 7
                ' and Mid from 8 gives "alice"; with no backslash InStrRev returns 0 and Mid from
                ' 1 keeps the whole name.
                PW = Mid(My.User.Name, InStrRev(My.User.Name, "\") + 1)
            Case ZipMode.Standard
                PW = ""
            Case Else
                PW = ""
        End Select
        Return PW
    End Function

    ''' <summary>
    ''' GZip-compresses the bytes, then XORs the start of the compressed result with the key bytes.
    ''' </summary>
    Private Shared Function Compress(ByVal ByteArray As Byte(), ByVal Mode As ZipMode, ByVal PW As String) As Byte()
        Dim ZippedArray As Byte()
        Using compressIntoMe As New MemoryStream
            ' leaveOpen is True so the MemoryStream outlives the GZipStream; disposing the
            ' GZipStream flushes the last compressed block, which is why ToArray runs only after
            ' the inner Using ends.
            Using c As New GZipStream(compressIntoMe, CompressionMode.Compress, True)
                c.Write(ByteArray, 0, ByteArray.Length)
            End Using
            ZippedArray = compressIntoMe.ToArray
        End Using
        PW = GetPassword(Mode, PW)
        If PW <> "" Then
            Dim b As New ASCIIEncoding
            ' ASCIIEncoding turns every non-ASCII character into '?', so keys that differ only in
            ' such characters give the same bytes.
            Dim p As Byte() = b.GetBytes(PW)
            Dim i As Integer
            ' The key is applied once, not repeated: a 5-byte key on 200 bytes of output changes
            ' only bytes 0 to 4, and a key longer than the output is cut to the output length.
            Dim MaxI As Integer = Math.Min(p.Length, ZippedArray.Length)
            Dim press(0) As Byte
            Dim pass(0) As Byte
            For i = 0 To MaxI - 1
                pass(0) = p(i)
                ' Each byte is wrapped in an 8-bit BitArray; Xor changes bw1 in place and returns
                ' it, and CopyTo writes the 8 bits back as one byte at index i. Because XOR undoes
                ' itself, Decompress runs the identical loop to restore the gzip bytes.
                Dim bw1 As BitArray = New BitArray(pass)
                press(0) = ZippedArray(i)
                Dim bw2 As BitArray = New BitArray(press)
                Dim bw3 As BitArray = bw1.Xor(bw2)
                bw3.CopyTo(ZippedArray, i)
            Next
        End If
        Return ZippedArray
    End Function
    ''' <summary>
    ''' Reverses Compress: undoes the key mixing on a copy, reads the gzip stream in chunks, and on
    ''' failure answers according to ReturnErrorMode.
    ''' </summary>
    Private Shared Function Decompress(ByVal ByteArray As Byte(), ByVal Mode As ZipMode, ByVal PW As String, ByVal ReturnErrorMode As UnZipErrorTreatment) As Byte()
        Dim CorrectInput As Boolean = False
        Dim CorrectOutput As Boolean = False
        Dim UnZippedArray(0) As Byte

        PW = GetPassword(Mode, PW)
        If PW <> "" Then
            ByteArray = CType(ByteArray.Clone(), Byte()) ' the caller's data stays as given
            Dim b As New ASCIIEncoding
            Dim p As Byte() = b.GetBytes(PW)
            Dim i As Integer
            Dim MaxI As Integer = Math.Min(p.Length, ByteArray.Length)
            Dim press(0) As Byte
            Dim pass(0) As Byte
            For i = 0 To MaxI - 1
                pass(0) = p(i)
                Dim bw1 As BitArray = New BitArray(pass)
                press(0) = ByteArray(i)
                Dim bw2 As BitArray = New BitArray(press)
                Dim bw3 As BitArray = bw1.Xor(bw2)
                bw3.CopyTo(ByteArray, i)
            Next
        End If

        ' Decompression happens inside Read, so corrupt data or a wrong key shows up as an
        ' exception in the loop below, not when the stream is created.
        Using MemoryStreamCache As New GZipStream(New MemoryStream(ByteArray), CompressionMode.Decompress)
            Const Buffersize As Integer = 4096
            Dim Buffer(Buffersize) As Byte
            Using Unziptmp As New MemoryStream
                Dim BytesRead As Integer = 0
                Do
                    Try
                        ' Reads up to 4096 bytes per call until Read returns 0; a stream that ends
                        ' with no bytes still counts as success and yields an empty array.
                        BytesRead = MemoryStreamCache.Read(Buffer, 0, Buffersize)
                        If BytesRead > 0 Then
                            Unziptmp.Write(Buffer, 0, BytesRead)
                        End If
                        CorrectOutput = True
                    Catch
                        ' Despite its name, CorrectInput marks a failed read; any exception ends
                        ' the loop and the partial output is discarded.
                        CorrectInput = True
                        Exit Do
                    End Try
                Loop While BytesRead > 0
                ' Output is copied only when no read threw; otherwise UnZippedArray keeps the
                ' one-element array it was declared with and is never returned.
                If Not CorrectInput And CorrectOutput Then UnZippedArray = Unziptmp.ToArray
            End Using
        End Using
        ' CorrectOutput stays False only when the first Read threw, which also sets CorrectInput,
        ' so this test is true exactly when some Read threw.
        If CorrectInput Or Not CorrectOutput Then
            Select Case ReturnErrorMode
                Case UnZipErrorTreatment.ThrowExeption
                    Throw New System.Exception("Data mismatch")
                Case UnZipErrorTreatment.ReturnNothing
                    Return Nothing
                Case UnZipErrorTreatment.Mimikry
                    ' The fixed seed 10 makes the Mimikry bytes the same on every call; the array
                    ' bound is Zuff.Next \ 100000 + 10, so it holds that quotient plus 11 bytes.
                    Dim Zuff As New Random(10)
                    Dim Puff((Zuff.Next \ 100000) + 10) As Byte
                    Zuff.NextBytes(Puff)
                    Return Puff ' vorspiegelung falscher Tatsache
                Case Else
                    Throw New System.Exception("Data mismatch")
            End Select
        Else
            Return UnZippedArray
        End If
    End Function


#End Region
    ''' <summary>
    ''' Compresses the bytes as given; Decompress with the same Mode and PW gives them back.
    ''' </summary>
    Public Shared Function Zip(ByVal ByteArray() As Byte, Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "") As Byte()
        Return Compress(ByteArray, Mode, PW)
    End Function
    Public Shared Function Zip(ByVal Text As String, Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "") As Byte()
        ' UnicodeEncoding is UTF-16 little-endian and GetBytes adds no byte order mark, so "Hi"
        ' becomes 4 bytes; UnZipToString decodes with the same encoding.
        Dim unicode As New UnicodeEncoding
        Dim bpuffer As Byte() = unicode.GetBytes(Text)
        Return Compress(bpuffer, Mode, PW)
    End Function

    ''' <summary>
    ''' form byte array to long int array
    ''' </summary>
    ''' <param name="LongIntegerArray"></param>
    ''' <param name="Mode"></param>
    ''' <param name="PW"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Zip(ByVal LongIntegerArray() As Long, Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "") As Byte()
        Const ByteSize As Integer = 8
        ' Each Long takes 8 bytes in BitConverter's platform byte order, element j at offset 8*j,
        ' so three values give 24 bytes; an empty input gives bound -1, a zero-length array that
        ' still compresses.
        Dim ByteArray(ByteSize * LongIntegerArray.Length - 1) As Byte
        Dim ByteArrayWork() As Byte
        Dim cv As Integer
        Dim j As Integer
        Dim i As Integer
        For j = 0 To LongIntegerArray.Length - 1
            ByteArrayWork = BitConverter.GetBytes(LongIntegerArray(j))
            cv = ByteSize * j
            For i = 0 To ByteArrayWork.Length - 1
                ByteArray(cv + i) = ByteArrayWork(i)
            Next
        Next
        Return Compress(ByteArray, Mode, PW)
    End Function


    ''' <summary>
    ''' form byte array to integer array
    ''' </summary>
    ''' <param name="IntegerArray"></param>
    ''' <param name="Mode"></param>
    ''' <param name="PW"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Zip(ByVal IntegerArray() As Integer, Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "") As Byte()
        Const ByteSize As Integer = 4
        ' Same layout with 4 bytes per Integer, element j starting at offset 4*j.
        Dim ByteArray(ByteSize * IntegerArray.Length - 1) As Byte
        Dim ByteArrayWork() As Byte
        Dim cv As Integer
        Dim j As Integer
        Dim i As Integer
        For j = 0 To IntegerArray.Length - 1
            ByteArrayWork = BitConverter.GetBytes(IntegerArray(j))
            cv = ByteSize * j
            For i = 0 To ByteArrayWork.Length - 1
                ByteArray(cv + i) = ByteArrayWork(i)
            Next
        Next
        Return Compress(ByteArray, Mode, PW)
    End Function


    ''' <summary>
    ''' form byte array to short array
    ''' </summary>
    ''' <param name="ShortArray"></param>
    ''' <param name="Mode"></param>
    ''' <param name="PW"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Zip(ByVal ShortArray() As Short, Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "") As Byte()
        Const ByteSize As Integer = 2
        ' Same layout with 2 bytes per Short, at offsets 0, 2, 4 and so on.
        Dim ByteArray(ByteSize * ShortArray.Length - 1) As Byte
        Dim ByteArrayWork() As Byte
        Dim cv As Integer
        Dim j As Integer
        Dim i As Integer
        For j = 0 To ShortArray.Length - 1
            ByteArrayWork = BitConverter.GetBytes(ShortArray(j))
            cv = ByteSize * j
            For i = 0 To ByteArrayWork.Length - 1
                ByteArray(cv + i) = ByteArrayWork(i)
            Next
        Next
        Return Compress(ByteArray, Mode, PW)
    End Function

    ''' <summary>
    ''' Returns the raw bytes; with the default ReturnNothing a failure gives Nothing.
    ''' </summary>
    Public Shared Function UnZipToByteArray(ByVal ZippedData As Byte(), Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "", Optional ByVal ErrorMode As UnZipErrorTreatment = UnZipErrorTreatment.ReturnNothing) As Byte()
        Return Decompress(ZippedData, Mode, PW, ErrorMode)
    End Function

    Public Shared Function UnZipToString(ByVal ZippedData As Byte(), Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "", Optional ByVal ErrorMode As UnZipErrorTreatment = UnZipErrorTreatment.ReturnNothing) As String
        Dim bpuffer As Byte() = Decompress(ZippedData, Mode, PW, ErrorMode)
        ' Nothing from Decompress is passed on as Nothing, while Mimikry bytes are decoded into
        ' meaningless text.
        If Not bpuffer Is Nothing Then
            Dim unicode As New UnicodeEncoding
            Return New String(unicode.GetChars(bpuffer))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the array written by the Long Zip overload; the byte count must be a multiple of 8.
    ''' </summary>
    Public Shared Function UnZipToINT64Array(ByVal ZippedData As Byte(), Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "", Optional ByVal ErrorMode As UnZipErrorTreatment = UnZipErrorTreatment.ReturnNothing) As Long()
        Const ByteSize As Integer = 8
        Dim bpuffer As Byte() = Decompress(ZippedData, Mode, PW, ErrorMode)
        If Not bpuffer Is Nothing Then
            Dim LongIntegerArray() As Long = New Long(0) {}
            ' An empty result passes this test and ReDim to bound -1 gives an empty array; 20
            ' bytes fail it because 20 Mod 8 is 4.
            If bpuffer.Length Mod ByteSize = 0 Then
                ReDim LongIntegerArray(bpuffer.Length \ ByteSize - 1)
                Dim i As Integer
                For i = 0 To LongIntegerArray.Length - 1
                    LongIntegerArray(i) = BitConverter.ToInt64(bpuffer, ByteSize * i)
                Next
            Else
                ' For a bad length, Mimikry returns imax+1 values, 101 to 500 of them, each a
                ' non-negative Int32 from an unseeded Random; every other mode, ThrowExeption
                ' included, returns Nothing.
                If ErrorMode = UnZipErrorTreatment.Mimikry Then
                    Dim Zuff As New Random
                    Dim imax As Integer = Zuff.Next(100, 500)
                    ReDim LongIntegerArray(imax)
                    Dim i As Integer
                    For i = 0 To imax
                        LongIntegerArray(i) = Zuff.Next
                    Next
                Else
                    Return Nothing
                End If
            End If
            Return LongIntegerArray
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Same scheme for Int32, with 4 bytes per element.
    ''' </summary>
    Public Shared Function UnZipToINT32Array(ByVal ZippedData As Byte(), Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "", Optional ByVal ErrorMode As UnZipErrorTreatment = UnZipErrorTreatment.ReturnNothing) As Int32()
        Const ByteSize As Integer = 4
        Dim bpuffer As Byte() = Decompress(ZippedData, Mode, PW, ErrorMode)
        If Not bpuffer Is Nothing Then
            Dim IntegerArray() As Int32 = New Int32(0) {}
            If bpuffer.Length Mod ByteSize = 0 Then
                ReDim IntegerArray(bpuffer.Length \ ByteSize - 1)
                Dim i As Integer
                For i = 0 To IntegerArray.Length - 1
                    IntegerArray(i) = BitConverter.ToInt32(bpuffer, ByteSize * i)
                Next
            Else
                ' Same Mimikry fallback; the values from Zuff.Next fit Int32 directly.
                If ErrorMode = UnZipErrorTreatment.Mimikry Then
                    Dim Zuff As New Random
                    Dim imax As Integer = Zuff.Next(100, 500)
                    ReDim IntegerArray(imax)
                    Dim i As Integer
                    For i = 0 To imax
                        IntegerArray(i) = Zuff.Next
                    Next
                Else
                    Return Nothing
                End If
            End If
            Return IntegerArray
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Same scheme for Int16, with 2 bytes per element, so any odd byte count fails the length
    ''' check.
    ''' </summary>
    Public Shared Function UnZipToINT16Array(ByVal ZippedData As Byte(), Optional ByVal Mode As ZipMode = ZipMode.Standard, Optional ByVal PW As String = "", Optional ByVal ErrorMode As UnZipErrorTreatment = UnZipErrorTreatment.ReturnNothing) As Int16()
        Const ByteSize As Integer = 2
        Dim bpuffer As Byte() = Decompress(ZippedData, Mode, PW, ErrorMode)
        If Not bpuffer Is Nothing Then
            Dim ShortArray() As Short = New Short(0) {}
            If bpuffer.Length Mod ByteSize = 0 Then
                ReDim ShortArray(bpuffer.Length \ ByteSize - 1)
                Dim i As Integer
                For i = 0 To ShortArray.Length - 1
                    ShortArray(i) = BitConverter.ToInt16(bpuffer, ByteSize * i)
                Next
            Else
                If ErrorMode = UnZipErrorTreatment.Mimikry Then
                    Dim Zuff As New Random
                    Dim imax As Integer = Zuff.Next(100, 500)
                    ReDim ShortArray(imax)
                    Dim i As Integer
                    For i = 0 To imax
                        ' Next's upper bound is exclusive, so MaxValue + 1 lets every value from
                        ' -32768 to 32767 occur and CShort cannot overflow.
                        ShortArray(i) = CShort(Zuff.Next(Short.MinValue, Short.MaxValue + 1))
                    Next
                Else
                    Return Nothing
                End If
            End If
            Return ShortArray
        Else
            Return Nothing
        End If
    End Function

End Class
