Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Verschlüsselung von Strings
''' </summary>
Public MustInherit Class Security


    Private Const DelimiterOfStrings As String = "#"


    ''' <summary>
    ''' Verschlüsselt eine Zeichenkette.
    ''' </summary>
    ''' <param name="Key">Kodierungsschüssel 1 bis maximal x beliebige Zeichen. Bei Erkennung der verwendeten Kodierung bleibt der String randsichert</param>
    ''' <param name="Text">zu kodierender String (max ca 4.000 Zeichen)</param>
    ''' <returns>kodierter String (max ca 6.000 Zeichen) </returns>
    Public Shared Function EnCryptString(Key As String, ByVal Text As String) As String
        Dim DEF As New TripleDESCryptoServiceProvider
        Dim ClearBytes() As Byte = Encoding.Unicode.GetBytes(Text)
        DEF.Key = TruncateHash(Key, DEF.KeySize \ 8)
        DEF.IV = TruncateHash("", DEF.BlockSize \ 8)

        Dim MS As New MemoryStream
        Dim CS As New CryptoStream(MS, DEF.CreateEncryptor(), CryptoStreamMode.Write)
        CS.Write(ClearBytes, 0, ClearBytes.Length)
        CS.FlushFinalBlock()

        Return Convert.ToBase64String(MS.ToArray)
    End Function


    ''' <summary>
    ''' Verschlüsselt eine Array von Zeichenketten unter Verwendung des Delimiters
    ''' </summary>
    ''' <param name="Key">Kodierungsschüssel 1 bis maximal x beliebige Zeichen. Bei Erkennung der verwendeten Kodierung bleibt der String randsichert</param>
    ''' <param name="Text">zu kodierender String (max ca 4.000 Zeichen)</param>
    ''' <returns>kodierter String (max ca 6.000 Zeichen)</returns>
    Public Shared Function EnCryptStringArray(Key As String, ByVal Text As String()) As String
        If Not Text Is Nothing AndAlso Text.Count > 0 Then
            Dim DEF As New TripleDESCryptoServiceProvider
            DEF.Key = TruncateHash(Key, DEF.KeySize \ 8)
            DEF.IV = TruncateHash("", DEF.BlockSize \ 8)

            Dim Klartext As String = Join(Text, DelimiterOfStrings)
            Dim ClearBytes() As Byte = Encoding.Unicode.GetBytes(Klartext)
            Dim MS As New MemoryStream
            Dim CS As New CryptoStream(MS, DEF.CreateEncryptor(), CryptoStreamMode.Write)
            CS.Write(ClearBytes, 0, ClearBytes.Length)
            CS.FlushFinalBlock()

            Return Convert.ToBase64String(MS.ToArray)
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Entschlüsselt eine einzelne Zeichenkette.
    ''' </summary>
    ''' <param name="Key">Kodierungsschüssel 1 bis maximal x beliebige Zeichen. Bei Erkennung der verwendeten Kodierung bleibt der String randsichert</param>
    ''' <param name="Code">kodierter String (max ca 6.000 Zeichen)</param>
    ''' <returns>dekodierter String (max ca 4.000 Zeichen)</returns>
    Public Shared Function DeCryptString(Key As String, ByVal Code As String) As String
        Dim ClearBytes() As Byte
        ClearBytes = Convert.FromBase64String(Code)

        Dim DEF As New TripleDESCryptoServiceProvider
        DEF.Key = TruncateHash(Key, DEF.KeySize \ 8)
        DEF.IV = TruncateHash("", DEF.BlockSize \ 8)
        Dim MS As New MemoryStream
        Dim CS As New CryptoStream(MS, DEF.CreateDecryptor(), CryptoStreamMode.Write)
        Try
            CS.Write(ClearBytes, 0, ClearBytes.Length)
            CS.FlushFinalBlock()

            Return Encoding.Unicode.GetString(MS.ToArray)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Entschlüsselt eine kodierte Array von Zeichenketten unter Verwendung des Delimiters
    ''' </summary>
    ''' <param name="Key">Kodierungsschüssel 1 bis maximal x beliebige Zeichen. Bei Erkennung der verwendeten Kodierung bleibt der String randsichert</param>
    ''' <param name="Code">kodierter String (max ca 6.000 Zeichen)</param>
    ''' <returns>dekodierter String (max ca 4.000 Zeichen)</returns>
    Public Shared Function DeCryptStringArray(Key As String, ByVal Code As String) As String()
        Dim ClearBytes() As Byte
        ClearBytes = Convert.FromBase64String(Code)

        Dim DEF As New TripleDESCryptoServiceProvider
        DEF.Key = TruncateHash(Key, DEF.KeySize \ 8)
        DEF.IV = TruncateHash("", DEF.BlockSize \ 8)
        Dim MS As New MemoryStream
        Dim CS As New CryptoStream(MS, DEF.CreateDecryptor(), CryptoStreamMode.Write)
        Try
            CS.Write(ClearBytes, 0, ClearBytes.Length)
            CS.FlushFinalBlock()

            Dim Klartext As String = Encoding.Unicode.GetString(MS.ToArray)
            Return Split(Klartext, DelimiterOfStrings)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    Private Shared Function TruncateHash(ByVal key As String, ByVal Length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key. 
        'der Key bekommt eine eigene feste und unveränderliche Struktur der sha collision resistant (krypgoraphisch sicher) ist
        Dim keyBytes() As Byte = Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash. 
        ReDim Preserve hash(Length - 1)
        Return hash
    End Function


    Protected Sub New()
    End Sub

End Class
