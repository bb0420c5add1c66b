''' <summary>
''' Keeps the working state of a picture collection: the Excel file name and folder, a root picture
''' folder and three further picture folders, filter choices, and the pictures keyed by string. The
''' constructor swaps each hard-coded folder for its saved setting, and AssignAndSaveSettings writes
''' the current values back and persists them. The helper methods build a dated Excel name, list the
''' picture files, find the highest index and test a picture against the place and theme filters.
''' </summary>
Public Class PictureBook

    Public Property Name As String = "WebWürselen"
    ''' <summary>
    ''' Taken straight from the saved LastExcel setting, with no check that the file exists.
    ''' </summary>
    Public Property ExcelFileName As String = My.Settings.LastExcel
    Public Property ExcelFolder As String = "w:\WebWuerselen\Bilder\fotos\"
    Public Property PictureRootFolder As String = "w:\WebWuerselen\Bilder\fotos\all\"
    Public Property PictureFolder1920 As String = "w:\WebWuerselen\Bilder\fotos\all\1920"
    Public Property PictureFolder1024 As String = "w:\WebWuerselen\Bilder\fotos\all\1024"
    Public Property PictureFolder0512 As String = "w:\WebWuerselen\Bilder\fotos\all\0512"
    Public ReadOnly CoreName As String = "WebBilder"
    Public ReadOnly xls As String = ".xls"
    Public Property DoFilter As Boolean = False
    Public Property OrteIndex As Integer = 0
    Public Property ThemaIndex As Integer = 0
    Public Property Pictures As New Dictionary(Of String, WebPicture)
    Public Function GetFilename() As String
        ' The name is eight date digits, a space and CoreName. The xls extension is added after
        ' Path.Combine, so it joins the file name rather than forming a path part.
        Dim s As String = Format(Now, "yyyyMMdd ") & CoreName
        Return IO.Path.Combine(ExcelFolder, s) & xls
    End Function
    Public Sub New()
        ' A saved folder replaces the default only if that directory exists now. Otherwise the
        ' hard-coded path stays, whether it exists or not.
        If IO.Directory.Exists(My.Settings.ExcelFolder) Then ExcelFolder = My.Settings.ExcelFolder
        If IO.Directory.Exists(My.Settings.PictureFolder) Then PictureRootFolder = My.Settings.PictureFolder
        If IO.Directory.Exists(My.Settings.PictureFolder1920) Then PictureFolder1920 = My.Settings.PictureFolder1920
        If IO.Directory.Exists(My.Settings.PictureFolder1024) Then PictureFolder1024 = My.Settings.PictureFolder1024
        If IO.Directory.Exists(My.Settings.PictureFolder0512) Then PictureFolder0512 = My.Settings.PictureFolder0512
    End Sub
    Public Sub AssignAndSaveSettings()

        My.Settings.ExcelFolder = ExcelFolder
        My.Settings.PictureFolder = PictureRootFolder
        My.Settings.PictureFolder1920 = PictureFolder1920
        My.Settings.PictureFolder1024 = PictureFolder1024
        My.Settings.PictureFolder0512 = PictureFolder0512
        My.Settings.LastExcel = ExcelFileName
        ' Without Save the assigned values last only for the running session.
        My.Settings.Save()

    End Sub
    Public Function GetPictureFilenameList() As List(Of String)
        Dim l As New List(Of String)
        ' Names come in dictionary enumeration order, one per picture.
        For Each p As WebPicture In Pictures.Values
            l.Add(p.FilenameInAll)
        Next
        Return l
    End Function
    Public Function GetLastIndex() As Integer
        ' Starting at 0 means an empty book, or one with only negative SafeIndex values, returns
        ' 0.
        Dim v As Integer = 0
        For Each p As WebPicture In Pictures.Values
            v = Math.Max(p.SafeIndex, v)
        Next
        Return v
    End Function
    Public Function IsInFilter(p As WebPicture) As Boolean

        Dim OrtsteilOK As Boolean = True
        Dim ThemaOK As Boolean = True
        ' With DoFilter off, every picture passes whatever the indexes are.
        If DoFilter Then
            ' Ortsteil
            Select Case OrteIndex
                Case 0
                    OrtsteilOK = True
                Case 1
                    OrtsteilOK = {Ortsteil.alle, Ortsteil.Linden, Ortsteil.Merzbrück, Ortsteil.Euchen, Ortsteil.Neusen}.Contains(p.Ortsteil)
                Case 2
                    OrtsteilOK = {Ortsteil.alle, Ortsteil.Weiden, Ortsteil.Vorweiden, Ortsteil.Dobach}.Contains(p.Ortsteil)
                Case 3
                    OrtsteilOK = {Ortsteil.alle, Ortsteil.Bardenberg}.Contains(p.Ortsteil)
                Case 4
                    OrtsteilOK = {Ortsteil.alle, Ortsteil.Elchenrath, Ortsteil.Morsbach, Ortsteil.Neuhaus, Ortsteil.Preck, Ortsteil.Scherberg, Ortsteil.Schweilbach, Ortsteil.Würselen_Zentrum}.Contains(p.Ortsteil)
                Case Else
                    OrtsteilOK = True
            End Select
            ' ThemaIndex 1 to 8 each accept one Thema; 0 or any other value accepts all themes.
            Select Case ThemaIndex
                Case 0
                    ThemaOK = True
                Case 1
                    ThemaOK = {Thema.Historisch}.Contains(p.PictureTheme)
                Case 2
                    ThemaOK = {Thema.Denkmal}.Contains(p.PictureTheme)
                Case 3
                    ThemaOK = {Thema.Landschaft}.Contains(p.PictureTheme)
                Case 4
                    ThemaOK = {Thema.Geschäft}.Contains(p.PictureTheme)
                Case 5
                    ThemaOK = {Thema.Kirche}.Contains(p.PictureTheme)
                Case 6
                    ThemaOK = {Thema.Straße}.Contains(p.PictureTheme)
                Case 7
                    ThemaOK = {Thema.Eingang_Ausgang}.Contains(p.PictureTheme)
                Case 8
                    ThemaOK = {Thema.Luftaufnahme}.Contains(p.PictureTheme)
                Case Else
                    ThemaOK = True
            End Select
            ' Both checks must hold. For example, OrteIndex 3 rejects a Weiden picture even when
            ' its theme matches.
            Return OrtsteilOK And ThemaOK
        Else
            Return True
        End If

    End Function

End Class
