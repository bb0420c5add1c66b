' Saves a DataLayerSet as an XML file named after the set and reads such a file back, through a
' SharpSerializer that leaves assembly version and public key token out of type names. Reading
' also installs a DataLayerSetTypeNameConverter to resolve those names. Serializer errors are
' caught here, so writing reports False and reading yields Nothing.
Imports Elribex.Foundation.Cartographics
Imports Polenter.Serialization
Imports Polenter.Serialization.Advanced

Public Class DataLayerSetSerializer
    Const layerSetFileExtension As String = ".plsx"

    Public Shared Function WriteDataLayerSet(outputDirectory As String, dls As DataLayerSet) As Boolean

        ' Nothing is written when the folder is missing or the set is Nothing. It also fails when
        ' the name is Nothing or empty, since VB compares Nothing and an empty string as equal.
        If IO.Directory.Exists(outputDirectory) And dls?.Name <> Nothing Then

            Dim success As Boolean = True

            Dim filename As String = outputDirectory + IO.Path.DirectorySeparatorChar + dls.Name + layerSetFileExtension

            Dim settings As New SharpSerializerXmlSettings()
            settings.IncludeAssemblyVersionInTypeName = False
            settings.IncludePublicKeyTokenInTypeName = False

            Dim sharpSerializer As New SharpSerializer(settings)



            Try
                sharpSerializer.Serialize(dls, filename)

            Catch ex As Exception
                success = False
            End Try
            Return success
        End If

        Return False

    End Function

    Public Shared Function Deserialize(pathToMapSetFile As String) As DataLayerSet

        If (Not String.IsNullOrEmpty(pathToMapSetFile)) AndAlso IO.File.Exists(pathToMapSetFile) Then

            Dim dls As DataLayerSet = Nothing
            Dim settings As New SharpSerializerXmlSettings()
            settings.IncludeAssemblyVersionInTypeName = False
            settings.IncludePublicKeyTokenInTypeName = False
            settings.AdvancedSettings.TypeNameConverter = New DataLayerSetTypeNameConverter()

            Dim sharpSerializer As New SharpSerializer(settings)

            Try
                ' TryCast yields Nothing when the file holds some other root type, so callers get
                ' Nothing both for wrong content and for a caught read error.
                dls = TryCast(sharpSerializer.Deserialize(pathToMapSetFile), DataLayerSet)

            Catch ex As Exception
            End Try

            Return dls

        Else
            Return Nothing
        End If

    End Function

End Class
