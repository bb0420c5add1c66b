Imports System.IO

Namespace Global.Elribex.Foundation.Media.WAV

    ''' <summary>
    ''' The format chunk ("fmt ") of a PCM or IEEE-float RIFF/WAVE file; a value, so a signal made
    ''' from arrays has the empty format (0 channels).
    ''' </summary>
    Public Structure WAVFormat
        Public Property AudioFormat As Integer
        Public Property NumChannels As Integer
        Public Property SampleRateHz As Integer
        Public Property BitsPerSample As Integer

        Public ReadOnly Property IsStereo As Boolean
            Get
                Return NumChannels = 2
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Reads RIFF/WAVE files: the format, and the samples of all channels interleaved as they are
    ''' stored, scaled to -1 .. 1 (8-bit unsigned, 16/24/32-bit signed PCM, 32/64-bit float).
    ''' </summary>
    Public Class WAVFile

        Public Shared Function GetAudioFormat(Filename As String) As WAVFormat
            Using R As New BinaryReader(File.OpenRead(Filename))
                Return ReadFormat(R)
            End Using
        End Function

        Public Shared Function Read(Filename As String, BitsPerSample As Integer, IsStereo As Boolean) As Double()
            Using R As New BinaryReader(File.OpenRead(Filename))
                Dim Format As WAVFormat = ReadFormat(R)
                Dim Size As Integer = FindChunk(R, "data")
                Dim Bytes As Integer = BitsPerSample \ 8
                Dim Count As Integer = Size \ Bytes
                Dim Samples(Count - 1) As Double
                For i As Integer = 0 To Count - 1
                    Select Case BitsPerSample
                        Case 8 : Samples(i) = (R.ReadByte() - 128) / 128.0
                        Case 16 : Samples(i) = R.ReadInt16() / 32768.0
                        Case 24
                            Dim b() As Byte = R.ReadBytes(3)
                            Samples(i) = ((CInt(b(2)) << 24 Or CInt(b(1)) << 16 Or CInt(b(0)) << 8) >> 8) / 8388608.0
                        Case 32
                            If Format.AudioFormat = 3 Then Samples(i) = R.ReadSingle() Else Samples(i) = R.ReadInt32() / 2147483648.0
                        Case 64 : Samples(i) = R.ReadDouble()
                        Case Else : Throw New NotSupportedException(BitsPerSample & " bits per sample")
                    End Select
                Next
                Return Samples
            End Using
        End Function

        Private Shared Function ReadFormat(R As BinaryReader) As WAVFormat
            If New String(R.ReadChars(4)) <> "RIFF" Then Throw New InvalidDataException("no RIFF file")
            R.ReadInt32()
            If New String(R.ReadChars(4)) <> "WAVE" Then Throw New InvalidDataException("no WAVE file")
            Dim Size As Integer = FindChunk(R, "fmt ")
            Dim Format As New WAVFormat
            Format.AudioFormat = R.ReadInt16()
            Format.NumChannels = R.ReadInt16()
            Format.SampleRateHz = R.ReadInt32()
            R.ReadInt32() : R.ReadInt16()
            Format.BitsPerSample = R.ReadInt16()
            R.BaseStream.Seek(12, SeekOrigin.Begin)
            Return Format
        End Function

        ''' <summary>
        ''' Moves to the data of the next chunk with this id (from the reader's place) and returns its size.
        ''' </summary>
        Private Shared Function FindChunk(R As BinaryReader, Id As String) As Integer
            Do
                Dim ChunkId As New String(R.ReadChars(4))
                Dim Size As Integer = R.ReadInt32()
                If ChunkId = Id Then Return Size
                R.BaseStream.Seek(Size + (Size And 1), SeekOrigin.Current)
            Loop
        End Function

    End Class

End Namespace
