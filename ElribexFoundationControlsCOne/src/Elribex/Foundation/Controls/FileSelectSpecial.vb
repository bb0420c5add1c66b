' Shows a folder tree in the grid grdFiles. Starting from the top folder given to the constructor,
' each readable folder becomes a tree node, and the files directly inside it that have the chosen
' extension are listed as plain rows under it. The constructor only stores its arguments. The Load
' handler checks that the folder exists, then RefreshFileGrid fills the grid through the recursive
' FilGrid.
Imports Elribex.Foundation.Controls.COne
Imports C1.Framework
Imports C1.Win.C1FlexGrid
Namespace Global.Elribex.Foundation.Controls
Namespace COne
Public Class FileSelectSpecial

    Private _TopFolder As String = ""
    Private _Filename As String = ""
    Private _Extension As String = "*"

    Public Sub New(TopFolder As String, Filename As String, Extension As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _TopFolder = TopFolder
        _Filename = Filename
        _Extension = Extension
    End Sub


    Private Sub FileSelectSpecial_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' If the top folder is missing, the user gets a message and the grid stays empty.
        If Not System.IO.Directory.Exists(_TopFolder) Then
            MsgBox("Das Verzeichnis existiert nicht.")
            Exit Sub
        End If

        RefreshFileGrid()
    End Sub

    Private Sub RefreshFileGrid()
        With grdFiles
            ' Redraw is off while rows are added and back on at the end, so the whole tree is
            ' drawn once. Tree.Column 1 is where FilGrid writes names.
            .Redraw = False
            .ExtendLastCol = True

            .Tree.Column = 1
            FilGrid(_TopFolder, 0)
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Depth first. The folder node is added before its files and before recursing, so each
    ''' subfolder's node follows at Level + 1.
    ''' </summary>
    Private Sub FilGrid(Folder As String, Level As Integer)

        Dim Row As Row = Nothing

        Dim FileList As List(Of String)
        Try
            FileList = System.IO.Directory.GetFiles(Folder, "*" & _Extension, IO.SearchOption.TopDirectoryOnly).ToList()
        Catch ex As UnauthorizedAccessException
            ' A folder the user may not read is left out of the tree.
            Exit Sub
        End Try

        Row = grdFiles.Rows.Add
        Row.IsNode = True
        Row.Node.Level = Level
        Row(1) = Folder

        For Each FileName As String In FileList

            ' The match is exact, so _Extension must carry the dot that GetExtension returns, as
            ' in ".xml".
            If IO.Path.GetExtension(FileName) = _Extension Then
                Row = grdFiles.Rows.Add()
                Row(1) = IO.Path.GetFileName(FileName)
            End If
        Next

        Dim FolderList As List(Of String) =
                System.IO.Directory.GetDirectories(Folder).ToList()

        For Each FolderName As String In FolderList
            FilGrid(FolderName, Level + 1)
        Next
    End Sub
End Class
End Namespace
End Namespace
