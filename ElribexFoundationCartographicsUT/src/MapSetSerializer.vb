Imports System.IO
Imports Polenter.Serialization

Public Class MapSetSerializer
    Private Const MapSetFileExtension As String = ".pmsx"

    ''' <summary>
    ''' Returns False without writing when the directory does not exist or the map set is Nothing or
    ''' has a Nothing or empty name, because VB string comparison treats Nothing and an empty string
    ''' as equal; otherwise the result reports whether serialization threw.
    ''' </summary>
    Public Shared Function WritePeanoMapSet(outputDirectory As String, pms As MapSet) _
                                            As Boolean
        If Directory.Exists(outputDirectory) And Not pms?.Name = Nothing Then

            Dim success = True
            ' The file is named after the map set, so two map sets with the same name map to the
            ' same path in one directory.
            Dim filename As String = Path.Combine(outputDirectory, pms.Name & MapSetFileExtension)

            Dim newConfig = New Polenter.Serialization.SharpSerializerXmlSettings()
            ' Type names are written without assembly version or public key token; Deserialize
            ' uses the same settings so both sides agree on the type name format.
            newConfig.IncludeAssemblyVersionInTypeName = False
            newConfig.IncludePublicKeyTokenInTypeName = False
            Dim serializer = New Polenter.Serialization.SharpSerializer(newConfig)
            Try
                serializer.Serialize(pms, filename)
            Catch ex As Exception
                success = False
            End Try
            Return success
        End If
        Return False
    End Function


    Public Shared Function Deserialize(pathToMapSetFile As String) As MapSet
        If Not String.IsNullOrEmpty(pathToMapSetFile) AndAlso File.Exists(pathToMapSetFile) Then
            Dim result As MapSet = Nothing

            Dim newConfig = New Polenter.Serialization.SharpSerializerXmlSettings()
            newConfig.IncludeAssemblyVersionInTypeName = False
            newConfig.IncludePublicKeyTokenInTypeName = False
            Dim serializer = New Polenter.Serialization.SharpSerializer(newConfig)

            Try
                ' TryCast yields Nothing when the file holds some other type, and the empty Catch
                ' turns a read or parse failure into Nothing too, so callers only need to check
                ' for Nothing.
                result = TryCast(serializer.Deserialize(pathToMapSetFile), MapSet)

            Catch ex As Exception

            End Try

            Return result
        End If
        Return Nothing
    End Function

End Class
