' Builds map control content for a map set folder: it checks the folders, reads the map set and
' loads two idle-tile images from resources. It returns Nothing unless all of these succeed.
Imports Elribex.Foundation.SessionSettings
Imports System.Drawing

Public Class MapControlContentFactory
    Inherits MapControlContentFactory(Of MapControlContent, Bitmap)

    Private _settings As IMapContentSettings

    Protected Overrides Function GetControlContent(settings As IMapContentSettings, pathToMapSetFolder As String) As MapControlContent

        _settings = settings

        If MapFoldersExist(pathToMapSetFolder) Then

            'Get the mapset first
            Dim mapSet As MapSet = DeserializeMapSet(pathToMapSetFolder)


            Dim idleTile As Bitmap = GetTile(My.Resources.BW256)
            Dim idleTileSW As Bitmap = GetTile(My.Resources.BW256SW)

            ' Both idle tiles must load, though only idleTile is passed on.
            If (mapSet IsNot Nothing) And (idleTile IsNot Nothing) And (idleTileSW IsNot Nothing) Then
                Return New MapControlContent(_settings, pathToMapSetFolder, tilesFolderName, idleTile, mapSet, True)
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Tiles are already Bitmap, so the image is returned unchanged.
    ''' </summary>
    Protected Overrides Function GetTile(image As Bitmap) As Bitmap
        Return image
    End Function

End Class
