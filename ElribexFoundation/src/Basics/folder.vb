' Builds an in-memory tree of folders and files from an FTP server, a UNC share addressed by IP,
' or a local directory, and can download an FTP directory into a local folder. The root
' FolderContent constructor picks the access mode from the first non-empty of Server, IP or
' RootFolder, stores it with the server, credentials and paths in Shared fields, and reads its own
' listing. Each subfolder found becomes a child FolderContent that gets the parent passed in and
' reads its own listing in turn, so the whole tree is read eagerly and recursively. Files become
' ccFile entries holding path, size, date and a validity flag.
Option Strict On
Option Explicit On
Imports System.IO
Imports FluentFTP

Namespace Basics


    Public Enum FolderAccessMode
        auto
        none
        WebFTP
        LocalSystem
        IP
    End Enum
    Public Class FolderContent
        Private _Files As New List(Of ccFile)
        Private _Folders As New List(Of FolderContent)
        Private _Message As String = ""
        ''' <summary>
        ''' Set by the parent after this folder's constructor returns, so the child's subtree is
        ''' already read before the date is filled in.
        ''' </summary>
        Private _FolderDate As Date = Nothing
        Private _ParentFolder As FolderContent = Nothing
        ''' <summary>
        ''' Starts False and stays False when no listing is read.
        ''' </summary>
        Private _Valid As Boolean
        ''' <summary>
        ''' These Shared fields are common to every instance. A new root constructor overwrites the
        ''' mode, server, IP, root folder and credentials for all existing trees, and children read
        ''' them to decide how to list.
        ''' </summary>
        Private Shared AccessMode As FolderAccessMode = FolderAccessMode.auto
        Private Shared _Server As String = Nothing
        Private Shared _IP As String = Nothing
        Private Shared _RootFolder As String = Nothing
        Private Shared _Password As String = ""
        Private Shared _Username As String = "anonymos"
        ''' <summary>
        ''' For children, SubFolder is the full path taken from the parent's listing. For an FTP
        ''' root it is the remote path given to GetListing, and for an IP root it is the share name
        ''' appended to the host. Only a root call takes Username and Password.
        ''' </summary>
        Sub New(ByVal SubFolder As String, Server As String, IP As String, ByVal RootFolder As String, ByVal ParentFolder As FolderContent, Optional ByVal Username As String = "anonymos", Optional ByVal Password As String = "")
            _ParentFolder = ParentFolder
            _FolderName = SubFolder
            _SubFolder = SubFolder
            ' Only a root (no parent) sets the Shared settings, with priority Server, then IP,
            ' then RootFolder. If all three are empty, nothing is read.
            If ParentFolder Is Nothing Then
                _Username = Username
                _Password = Password
                _IP = IP
                If Server <> "" Then
                    AccessMode = FolderAccessMode.WebFTP
                    _Server = "ftp://" & Server

                    FolderName = _Server
                    ' This probe connection only sets Valid and Message and is disposed at End
                    ' Using. ReadFTP opens its own client, so it still tries to list after a
                    ' failed probe.
                    Using NewFTP As New FtpClient(_Server, Username, Password)
                        Try
                            NewFTP.Connect()
                            _Valid = True
                        Catch ex As Exception
                            _Message = ex.Message
                            _Valid = False
                        End Try
                    End Using
                    ReadFTP()
                Else
                    If IP <> "" Then
                        ' Example: IP host and SubFolder share give _IP \\host and _SubFolder
                        ' \\host\share, while FolderName keeps the bare share.
                        _IP = "\\" & IP
                        AccessMode = FolderAccessMode.IP
                        _SubFolder = _IP & "\" & FolderName
                        ReadIP()
                    Else
                        ' Local mode uses RootFolder both as the listing path and as FolderName,
                        ' so SubFolder plays no part for a local root.
                        If RootFolder <> "" Then
                            _RootFolder = RootFolder
                            _SubFolder = _RootFolder
                            AccessMode = FolderAccessMode.LocalSystem
                            FolderName = RootFolder
                            Readloc()
                        End If
                    End If
                End If
            Else
                ' Children follow the mode set by the last root. With auto or none, no case
                ' matches and nothing is read.
                Select Case AccessMode
                    Case FolderAccessMode.WebFTP
                        ReadFTP()
                    Case FolderAccessMode.LocalSystem
                        Readloc()
                    Case FolderAccessMode.IP
                        ReadIP()
                End Select
            End If
        End Sub

        Public Shared Function SynchronizeWebToLocal(ByVal LocalFolder As String, ByVal Server As String,
                                                     ByVal SubFolder As String, ByVal Username As String, ByVal Password As String) As Boolean
            Try
                If Directory.Exists(LocalFolder) Then
                    Using NewFTP As New FtpClient(Server, Username, Password)
                        NewFTP.Connect()
                        NewFTP.DownloadDirectory(LocalFolder, SubFolder, FtpFolderSyncMode.Update, FtpLocalExists.Skip, FtpVerify.None, Nothing, Nothing)
                    End Using
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' _FolderName is the display name: the full path for children, the server URL or root path
        ''' for roots, and the bare SubFolder for an IP root. _SubFolder is the path that is
        ''' actually listed.
        ''' </summary>
        Private _FolderName As String = ""
        Private _SubFolder As String = Nothing
        Public ReadOnly Property Folderdate As Date
            Get
                Return _FolderDate
            End Get
        End Property

        ''' <summary>
        ''' Username and Password return the Shared credentials of the last root, and ReadFTP uses
        ''' them for every folder.
        ''' </summary>
        Public ReadOnly Property Username As String
            Get
                Return _Username
            End Get
        End Property

        Public ReadOnly Property Password As String
            Get
                Return _Password
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list, so callers that add or remove items change this tree.
        ''' </summary>
        Public ReadOnly Property Directories As List(Of FolderContent)
            Get
                Return _Folders
            End Get
        End Property
        Public ReadOnly Property Files As List(Of ccFile)
            Get
                Return _Files
            End Get
        End Property

        Public ReadOnly Property Valid As Boolean
            Get
                Return _Valid
            End Get
        End Property
        Public ReadOnly Property Message As String
            Get
                Return _Message
            End Get
        End Property
        Public Property FolderName As String
            Get
                Return _FolderName
            End Get
            Set(ByVal value As String)
                _FolderName = value
            End Set
        End Property

        ''' <summary>
        ''' Example: FolderName C:\data\docs gives docs, and an FTP child named /pub/docs also gives
        ''' docs.
        ''' </summary>
        Public ReadOnly Property GetFolderFraction As String
            Get
                Return Path.GetFileName(FolderName)
            End Get
        End Property

        Public Property ParentFolder As FolderContent
            Get
                Return _ParentFolder
            End Get
            Set(ByVal value As FolderContent)
                _ParentFolder = value
            End Set
        End Property
        ''' <summary>
        ''' Exceptions from GetDirectories or GetFiles, such as a missing path or denied access, are
        ''' not caught. They propagate out of the constructor, including from any descendant. Valid
        ''' is set only after the directory listing succeeds.
        ''' </summary>
        Private Sub Readloc()
            Dim d As List(Of String) = Directory.GetDirectories(_SubFolder).ToList
            _Valid = True
            Dim NewFolder As FolderContent
            For Each SubFolder As String In d
                NewFolder = New FolderContent(SubFolder, "", "", "", Me)
                Dim DirInfo As New DirectoryInfo(SubFolder)
                NewFolder._FolderDate = DirInfo.CreationTime
                _Folders.Add(NewFolder)
            Next
            ' Filename holds the full path returned by GetFiles; Filetitle gives the name alone.
            Dim f As List(Of String) = Directory.GetFiles(_SubFolder).ToList
            For Each File As String In f
                Dim FileDetails As New FileInfo(File)
                Dim NewFile As New ccFile()
                NewFile.FileDate = FileDetails.LastWriteTime
                NewFile.FileLength = FileDetails.Length
                NewFile.Filename = File
                NewFile.Valid = True
                Files.Add(NewFile)
            Next
        End Sub
        ''' <summary>
        ''' Runs the same listing as Readloc against the UNC path in _SubFolder. Children receive
        ''' full UNC paths from GetDirectories.
        ''' </summary>
        Private Sub ReadIP()
            Dim d As List(Of String) = Directory.GetDirectories(_SubFolder).ToList
            _Valid = True
            Dim NewFolder As FolderContent
            For Each SubFolder As String In d
                NewFolder = New FolderContent(SubFolder, "", "", "", Me)
                Dim DirInfo As New DirectoryInfo(SubFolder)
                NewFolder._FolderDate = DirInfo.CreationTime
                _Folders.Add(NewFolder)
            Next
            Dim f As List(Of String) = Directory.GetFiles(_SubFolder).ToList
            For Each File As String In f
                Dim FileDetails As New FileInfo(File)
                Dim NewFile As New ccFile()
                NewFile.FileDate = FileDetails.LastWriteTime
                NewFile.FileLength = FileDetails.Length
                NewFile.Filename = File
                NewFile.Valid = True
                Files.Add(NewFile)
            Next
        End Sub

        ''' <summary>
        ''' Each folder opens its own FTP connection, so a tree of n folders opens n listing
        ''' connections plus the root's probe.
        ''' </summary>
        Private Sub ReadFTP()
            Dim Listing As FtpListItem() = Nothing
            Using NewFTP As New FtpClient(_Server, Username, Password)
                ' Without an internet connection, or when connecting or listing throws, Listing
                ' stays Nothing and the folder stays empty. A thrown error is kept in Message.
                If Internet.InternetAccessTools.CheckForInternetConnection() Then
                    Try
                        NewFTP.Connect()
                        Listing = NewFTP.GetListing(_SubFolder)
                    Catch ex As Exception
                        _Message = ex.Message
                        _Valid = False
                    End Try
                End If
            End Using
            If Listing IsNot Nothing Then
                For Each NewListItem As FtpListItem In Listing
                    ' Entries that are neither Directory nor File are skipped.
                    If NewListItem.Type = FtpFileSystemObjectType.Directory Then
                        Dim NewFolder As New FolderContent(NewListItem.FullName, "", "", "", Me)
                        NewFolder._FolderDate = NewListItem.Modified
                        ' A child counts as valid only when its own ReadFTP recorded no error
                        ' message.
                        If NewFolder._Message = "" Then NewFolder._Valid = True
                        _Folders.Add(NewFolder)
                    End If
                    If NewListItem.Type = FtpFileSystemObjectType.File Then
                        Dim NewFile As New ccFile()
                        NewFile.FileDate = NewListItem.Modified
                        NewFile.FileLength = NewListItem.Size
                        NewFile.Filename = NewListItem.FullName
                        NewFile.Valid = True
                        Files.Add(NewFile)
                    End If
                Next
            End If
        End Sub
        Public Overrides Function ToString() As String
            Return FolderName
        End Function

    End Class

    ''' <summary>
    ''' Holds one file entry; Valid is False until a reader fills it in.
    ''' </summary>
    Public Class ccFile
        Public Property Valid As Boolean = False
        Public Property Filename As String = ""
        Public Property FileLength As Long = 0
        Public Property FileDate As Date = Nothing

        Public Overrides Function ToString() As String
            Return Filename
        End Function
        ''' <summary>
        ''' Example: Filename /pub/docs/a.txt gives a.txt.
        ''' </summary>
        Public ReadOnly Property Filetitle As String
            Get
                Return Path.GetFileName(Filename)
            End Get
        End Property
    End Class
End Namespace
