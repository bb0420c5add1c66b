' Finds PNG tiles in a single folder. The constructor rejects a missing folder, turns the path
' into a full path ending in a separator, and reads the folder's file names into a set once. Each
' lookup builds a "level-x-y.png" path and returns a file Uri only if that path is in the set.
' Files added to the folder after construction are not found.
Option Strict On
Imports System.IO

Public Class SourceFolder

    Private Const tileFormat As String = "{0}-{1}-{2}.png"
    Private files As HashSet(Of String)
    Private ReadOnly pathToSourceFolder As String
    Private ReadOnly pathWithTileFormat As String

    Public Sub New(pathToSourceFolder As String)
        If String.IsNullOrEmpty(pathToSourceFolder) OrElse Not Directory.Exists(pathToSourceFolder) Then Throw New DirectoryNotFoundException("Directory " & pathToSourceFolder & " not found.")
        Me.pathToSourceFolder = System.IO.Path.GetFullPath(pathToSourceFolder) & System.IO.Path.DirectorySeparatorChar
        Me.pathWithTileFormat = Me.pathToSourceFolder & tileFormat
        InitializeFiles()
    End Sub

    Protected Sub InitializeFiles()
        Dim names() As String = Directory.GetFiles(pathToSourceFolder)
        If names IsNot Nothing Then
            files = New HashSet(Of String)(names)
        End If
    End Sub

    Public Function GetTileImageLayerSource(tilePositionX As Integer, tilePositionY As Integer, tileLevel As Integer) As Uri
        ' Level 3, x 5 and y 7 give "<folder>\3-5-7.png". The set uses the default comparer, so
        ' the case of the name must match exactly.
        Dim file As String = String.Format(pathWithTileFormat, tileLevel, tilePositionX, tilePositionY)
        If files.Contains(file) Then
            Return New Uri(file)
        End If
        Return Nothing
    End Function

End Class
