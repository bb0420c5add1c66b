Imports System.IO

''' <summary>
''' File helpers for reading OSM data.
''' </summary>
Public NotInheritable Class FilesIO

    Private Sub New()
    End Sub

    ''' <summary>
    ''' True when the file starts with the ZIP local-file signature "PK" 3 4.
    ''' </summary>
    Public Shared Function IsFileCompressed(ByVal Filename As String) As Boolean
        Using Stream As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim Signature(3) As Byte
            Return Stream.Read(Signature, 0, 4) = 4 AndAlso Signature(0) = &H50 AndAlso Signature(1) = &H4B AndAlso Signature(2) = 3 AndAlso Signature(3) = 4
        End Using
    End Function

End Class
