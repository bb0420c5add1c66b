Imports System.IO

Public Class ChartFilenameGeneration
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' File extension added to every generated name and used to filter existing files when
    ''' counting; it is compared with Path.GetExtension, which includes the leading dot.
    ''' </summary>
    Dim Extension As String

    Public Sub New(Extension As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Text = "Eigenschaften der Bildung des Dateinamens"

        ' Must be set before RefreshResult runs below, because both the preview and the file count
        ' depend on it.
        Me.Extension = Extension

        CenterToParent()

        RefreshResult()

    End Sub

    Private Sub RefreshResult()

        ' Desktop is the fallback when no folder option is checked or the user-defined folder does
        ' not exist.
        Dim FolderName As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        inpbutSelectFolder.Enabled = False

        Dim HasInvalidChars As Boolean = False

        ' An empty token is handled like one containing invalid characters.
        HasInvalidChars = inptxtToken.Text = ""

        For Each InvalidChar As Char In Path.GetInvalidFileNameChars
            If InStr(inptxtToken.Text, InvalidChar) > 0 Then HasInvalidChars = True
        Next

        If HasInvalidChars Then
            ' Changing the text raises TextChanged, which runs RefreshResult again with the
            ' now-valid token before this pass continues.
            inptxtToken.Text = Application.ProductName
        End If

        ' The checks run in order, so if several options were checked, the last matching one would
        ' win.
        If inpoptFolderDesktop.Checked Then
            FolderName = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        End If

        If inpoptFolderDocuments.Checked Then
            FolderName = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        If inpoptFolderPictures.Checked Then
            FolderName = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        End If

        If inpoptFolderCommonPictures.Checked Then
            FolderName = Environment.GetFolderPath(Environment.SpecialFolder.CommonPictures)
        End If

        If inpoptFolderUserdefined.Checked Then
            inpbutSelectFolder.Enabled = True
            If Directory.Exists(inptxtFolder.Text) Then
                FolderName = inptxtFolder.Text
            End If
        End If

        ' The timestamp is taken at call time, so each refresh can produce a different name.
        Dim DateTimeString As String = Format(Now, "yyyyMMddHHmmss")
        Dim FileTitle As String = inptxtToken.Text

        If inpoptDateBack.Checked Then
            FileTitle = FileTitle & " " & DateTimeString
        End If

        If inpoptDateFront.Checked Then
            FileTitle = DateTimeString & " " & FileTitle
        End If

        If inpoptDateNo.Checked Then
        End If

        If inpoptCountFiles.Checked Then
            Dim FileNumber As Integer = 0
            ' Finds the highest existing number among files named token_N with the same extension.
            ' For example, with token Chart and files Chart_3 and Chart_7, the result is 7, so the
            ' new name ends in _8.
            For Each FileName In Directory.GetFiles(FolderName, inptxtToken.Text & "_*")
                If Path.GetExtension(FileName) = Extension Then
                    Dim PartFilename As String = Path.GetFileNameWithoutExtension(FileName)
                    Dim NumberString As String = Mid(PartFilename, Len(inptxtToken.Text & "_") + 1)
                    ' Val reads only leading digits and returns 0 for a non-numeric suffix, so
                    ' such files do not raise the count.
                    Dim NumberValue As Integer = CInt(Val(NumberString))
                    FileNumber = Math.Max(FileNumber, NumberValue)
                End If
            Next
            FileNumber = FileNumber + 1
            FileTitle = FileTitle & "_" & FileNumber.ToString
        End If

        inptxtFileTitle.Text = FileTitle & Extension

        _FullName = Path.Combine(FolderName, FileTitle) & Extension

        inptxtFilname.Text = _FullName


    End Sub

    Private Sub inpbutSelectFolder_Click(sender As Object, e As EventArgs) Handles inpbutSelectFolder.Click

        ' Cancelling leaves the folder text unchanged. OK writes the chosen path back, and the
        ' TextChanged handler then refreshes the preview.
        Using DialogSelectFolder = New FolderBrowserDialog

        With DialogSelectFolder
            If Directory.Exists(inptxtFolder.Text) Then
                .SelectedPath = inptxtFolder.Text
            Else
                .RootFolder = Environment.SpecialFolder.Desktop
            End If

            Dim DialogResult As DialogResult = .ShowDialog()

            If DialogResult <> DialogResult.OK Then
                Exit Sub
            End If

            inptxtFolder.Text = .SelectedPath

        End With
        End Using

    End Sub

    Private Sub inpoptFolderCommonPictures_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptFolderCommonPictures.SelectedIndexChanged, inpoptDateNo.SelectedIndexChanged, inptxtToken.TextChanged, inptxtFolder.TextChanged
        RefreshResult()
    End Sub

    Private _FullName As String = ""
    Public ReadOnly Property FullName As String
        Get
            ' The name is recomputed on every read, so the timestamp and the next free number
            ' match the moment the caller asks.
            RefreshResult()
            Return _FullName
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Return ProcessSpecialKeys(Message, KeyData)
    End Function

End Class
