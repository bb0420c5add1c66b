' Finds map sets on disk and turns them into control content. A map set is a folder holding
' exactly one ".pmsx" file, which DeserializeMapSet reads and tags with the folder path.
' GetBestMap and both GetMapSetList overloads scan the immediate subfolders of a root folder, read
' each one, filter by tag (GetBestMap also requires a matching UTM zone), and then rank or filter
' by the overlap ratio that GetMapScore gets from BoundingBoxAssistant. GetContentFromPackage
' unzips a package next to itself when needed and passes the folder to the subclass's
' GetControlContent. Subclasses also supply GetTile, which converts a System.Drawing.Bitmap into
' the type parameter named Bitmap.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.SessionSettings
Imports Elribex.Foundation.Geometry.TwoD.Class

Public MustInherit Class MapControlContentFactory(Of ContentType As MapControlContent, Bitmap)
    Protected Const peanoMapSetFileExtension As String = ".pmsx"
    Protected Const peanoDataLayerSetFileExtension As String = ".plsx"
    Protected Const layersSubFolderName As String = "Layers"
    ''' <summary>
    ''' MapFoldersExist treats the presence of this subfolder as the sign that a package has already
    ''' been extracted.
    ''' </summary>
    Protected Const tilesFolderName As String = "Color"

    ''' <summary>
    ''' Returns Nothing when the path is null, empty or names no file. The package is extracted into
    ''' its own directory.
    ''' </summary>
    Public Function GetContentFromPackage(settings As IMapContentSettings, pathToMapSetPackageFile As String) As ContentType
        If Not String.IsNullOrEmpty(pathToMapSetPackageFile) AndAlso IO.File.Exists(pathToMapSetPackageFile) Then
            Dim mapSetFolder As String = IO.Path.GetDirectoryName(pathToMapSetPackageFile)
            ' ExtractToDirectory without overwrite fails on files that already exist, so
            ' extraction is skipped once the "Color" subfolder is there.
            If Not MapFoldersExist(mapSetFolder) Then
                System.IO.Compression.ZipFile.ExtractToDirectory(pathToMapSetPackageFile, mapSetFolder)
            End If
            Return GetControlContent(settings, mapSetFolder)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the path of the ".pmsx" file in the best-scoring subfolder, or an empty string if no
    ''' subfolder scores above the threshold.
    ''' </summary>
    Public Function GetBestMap(selectedBoundingBox As IBoundingBox(Of VectorLayerPoint), pathToMapSetFolder As String, Optional searchPattern As String = "*", Optional tag As String = Nothing) As String
        Dim bestPeanoMapSetFilePath As String = String.Empty
        ' The starting value doubles as a threshold, so a map set needs an overlap ratio strictly
        ' above 1e-10 to be picked. Because the comparison is strict, the earlier folder wins a
        ' tie.
        Dim bestScore As Double = 1 * 10 ^ -10
        If IO.Directory.Exists(pathToMapSetFolder) Then
            For Each folderString As String In IO.Directory.GetDirectories(pathToMapSetFolder, searchPattern, System.IO.SearchOption.TopDirectoryOnly)
                Dim score As Double = 0
                Dim mapSet As MapSet = DeserializeMapSet(folderString)

                If mapSet IsNot Nothing AndAlso mapSet.Zone = selectedBoundingBox.UpperLeft.UTMZone Then
                    If Not IsNothing(mapSet) Then
                        score = GetMapScore(mapSet.BoundingBox, selectedBoundingBox)
                        ' A matching tag adds 1 to the score. For example, an untagged overlap of
                        ' 0.4 loses to a tagged overlap of 0.1, which scores 1.1.
                        If tag IsNot Nothing AndAlso mapSet.Tags?.Contains(tag) Then
                            score += 1
                        End If
                    End If

                    If score > bestScore Then
                        ' The best score is updated only when a ".pmsx" file is actually found in
                        ' the folder.
                        For Each filename As String In IO.Directory.GetFiles(folderString)
                            If IO.Path.GetExtension(filename).Equals(peanoMapSetFileExtension) Then
                                bestScore = score
                                bestPeanoMapSetFilePath = filename
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Return bestPeanoMapSetFilePath
    End Function

    ''' <summary>
    ''' When the box is null or the list is empty, the unfiltered list is returned. Otherwise map
    ''' sets are kept with the same 1e-10 overlap threshold as GetBestMap, but no zone check is made
    ''' here.
    ''' </summary>
    Public Function GetMapSetList(selectedBoundingBox As IBoundingBox(Of VectorLayerPoint), pathToMapSetFolder As String, Optional searchPattern As String = "*", Optional tag As String = Nothing) As List(Of MapSet)
        Dim mapSets As List(Of MapSet) = GetMapSetList(pathToMapSetFolder, searchPattern, tag)

        If selectedBoundingBox IsNot Nothing AndAlso mapSets?.Any Then
            Dim filteredMapSetList As List(Of MapSet) = New List(Of MapSet)
            For Each mapSet As MapSet In mapSets
                Dim score As Double = GetMapScore(mapSet.BoundingBox, selectedBoundingBox)
                If score > 1 * 10 ^ -10 Then filteredMapSetList.Add(mapSet)
            Next
            mapSets = filteredMapSetList
        End If

        Return mapSets
    End Function

    Public Function GetMapSetList(pathToMapSetFolder As String, Optional searchPattern As String = "*", Optional tag As String = Nothing) As List(Of MapSet)
        Dim mapSets As List(Of MapSet) = New List(Of MapSet)
        If IO.Directory.Exists(pathToMapSetFolder) Then
            For Each folderPath As String In IO.Directory.GetDirectories(pathToMapSetFolder, searchPattern, System.IO.SearchOption.TopDirectoryOnly)
                Dim mapSet As MapSet = DeserializeMapSet(folderPath)
                ' When a tag is given, a map set whose Tags is null gives Nothing from Contains,
                ' and the If treats that as False, so the map set is excluded. A null tag disables
                ' the filter.
                If Not IsNothing(mapSet) AndAlso (tag Is Nothing OrElse mapSet.Tags?.Contains(tag)) Then
                    mapSets.Add(mapSet)
                End If
            Next
        End If
        Return mapSets
    End Function

    ''' <summary>
    ''' Returns an empty string when the directory is null or holds no readable map set. Otherwise
    ''' it returns the first ".pmsx" file found.
    ''' </summary>
    Public Function GetMapDefinitionFilePath(directory As String) As String
        Dim filename As String = String.Empty
        If directory IsNot Nothing Then
            Dim mapset As MapSet = DeserializeMapSet(directory)
            If mapset IsNot Nothing Then
                For Each path As String In IO.Directory.GetFiles(directory)
                    If IO.Path.GetExtension(path).Equals(peanoMapSetFileExtension) Then
                        filename = path : Exit For
                    End If
                Next
            End If
        End If
        Return filename
    End Function

    Public Function GetMapSet(pathToMapSet As String) As MapSet
        Return DeserializeMapSet(pathToMapSet)
    End Function

    Protected Function MapFoldersExist(pathToMapSetFolder As String) As Boolean
        If Not String.IsNullOrEmpty(pathToMapSetFolder) AndAlso IO.Directory.Exists(pathToMapSetFolder) AndAlso
            IO.Directory.Exists(IO.Path.Combine(pathToMapSetFolder, tilesFolderName)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Zero or several ".pmsx" files both yield Nothing. Directory is set so that callers know
    ''' which folder the map set came from.
    ''' </summary>
    Protected Overridable Function DeserializeMapSet(pathToMapSetFolder As String) As MapSet
        If Not String.IsNullOrEmpty(pathToMapSetFolder) AndAlso IO.Directory.Exists(pathToMapSetFolder) Then
            Dim files() As String = IO.Directory.GetFiles(pathToMapSetFolder, "*.pmsx")
            If files IsNot Nothing AndAlso files.Count = 1 Then
                Dim mapSet As MapSet = MapSetSerializer.Deserialize(files.First)
                If mapSet IsNot Nothing Then mapSet.Directory = pathToMapSetFolder
                Return mapSet
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The map set's box is passed first and the selected box second.
    ''' </summary>
    Private Shared Function GetMapScore(bb As IBoundingBox(Of VectorLayerPoint), selectedBoundingBox As IBoundingBox(Of VectorLayerPoint)) As Double
        Return BoundingBoxAssistant.GetOverlapRatio(bb, selectedBoundingBox)
    End Function

    Protected MustOverride Function GetControlContent(settings As IMapContentSettings, pathToMapSetFolder As String) As ContentType
    Protected MustOverride Function GetTile(image As System.Drawing.Bitmap) As Bitmap
End Class

''' <summary>
''' Thrown by PCMapAssistant.GetUTMBoundingBox when a chart's corner coordinates fail geodetic
''' validation.
''' </summary>
Public Class InvalidBoundingBoxException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub
End Class
