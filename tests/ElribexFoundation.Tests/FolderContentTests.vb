Imports System.IO
Imports Elribex.Foundation.Basics
Imports Xunit

Public Class FolderContentTests

    Private Shared Function MakeTree() As String
        ' A GUID in "N" format gives each run its own folder. The tree holds a 5-byte a.txt and
        ' sub/b.txt, so the counts and lengths asserted below are exact.
        Dim root As String = Path.Combine(Path.GetTempPath(), "fc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        File.WriteAllText(Path.Combine(root, "a.txt"), "12345")
        File.WriteAllText(Path.Combine(root, "sub", "b.txt"), "x")
        Return root
    End Function

    <Fact>
    Public Sub LocalFolderIsListedWithSubfolders()
        Dim root As String = MakeTree()
        Try
            ' The first three arguments are empty and only a local path is given.
            Dim fc As New FolderContent("", "", "", root, Nothing)
            Assert.True(fc.Valid)
            Assert.Equal(root, fc.FolderName)
            Assert.Equal("a.txt", fc.Files.Single().Filetitle)
            Assert.Equal(5L, fc.Files.Single().FileLength)
            Dim child As FolderContent = fc.Directories.Single()
            Assert.Equal("sub", child.GetFolderFraction)
            ' The child must hold a reference to this very parent instance, not to an equal copy.
            Assert.Same(fc, child.ParentFolder)
            Assert.Equal("b.txt", child.Files.Single().Filetitle)
        Finally
            ' Runs even when an assertion fails, and deletes the whole tree recursively.
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub MissingLocalFolderThrows()
        Dim missing As String = Path.Combine(Path.GetTempPath(), "fc_missing_" & Guid.NewGuid().ToString("N"))
        Assert.Throws(Of DirectoryNotFoundException)(Function() New FolderContent("", "", "", missing, Nothing))
    End Sub

    <Fact>
    Public Sub SyncIntoAMissingLocalFolderConnectsNowhere()
        Dim missing As String = Path.Combine(Path.GetTempPath(), "fc_missing_" & Guid.NewGuid().ToString("N"))
        ' The call is expected to report True and must not create the missing target folder.
        Assert.True(FolderContent.SynchronizeWebToLocal(missing, "127.0.0.1", "x", "u", "p"))
        Assert.False(Directory.Exists(missing))
    End Sub

    <Fact>
    Public Sub NoServerIpOrFolderReadsNothing()
        Dim fc As New FolderContent("", "", "", "", Nothing)
        Assert.False(fc.Valid)
        ' Assert.Empty throws on Nothing, so these lines also require empty collections rather
        ' than Nothing.
        Assert.Empty(fc.Files)
        Assert.Empty(fc.Directories)
    End Sub
End Class
