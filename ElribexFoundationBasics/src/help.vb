Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices


''' <summary>
''' Tries to show a topic in the Pyramide *.chm file and inside a Help *.chm file that is relative to the 'AL1_LogbuchBasis.exe' file ('   \elribex\programs\builds\Help')
''' </summary>
''' <remarks></remarks>
Public Class Help

#Region "   Pinvokes for Window Rect"
    ''' <summary>
    ''' Field order must match the Win32 RECT layout of left, top, right, bottom, because
    ''' GetWindowRect fills it by position.
    ''' </summary>
    Friend Structure RECT
        Public x1 As Integer
        Public y1 As Integer
        Public x2 As Integer
        Public y2 As Integer
    End Structure

    Friend Declare Auto Function GetSystemMetrics Lib "user32.dll" (ByVal smIndex As Integer) As Integer

    Friend Declare Auto Function GetActiveWindow Lib "user32.dll" (ByVal smIndex As Integer) As IntPtr

    Friend Declare Auto Function GetWindowRect Lib "user32.dll" (ByVal intpt As IntPtr, ByRef rect As RECT) As Boolean

    <DllImport("user32.dll", EntryPoint:="GetSystemMetrics")>
    Public Shared Function GetSystemMetrics() As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="GetActiveWindow")>
    Public Shared Function GetActiveWindow() As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="GetWindowRect")>
    Public Shared Function GetWindowRect() As Boolean
    End Function

    Private Const SM_CXSCREEN As Integer = 0
    Private Const SM_CYSCREEN As Integer = 0


#End Region


#Region "   Members"
    Private Const HHExeFileTitle As String = "HH.exe"
    Private Const Protocol As String = "ms-its:"
    Private Const HTM As String = ".htm"
    Private Const HTML As String = ".html"
    Private Const PreferredHTMExtension As String = ".html"

    Private Const ElribexCHM As String = "Pyramide.chm"

    Private Const ElribexRelCHMFolder As String = "\elribex\programs\builds\Help"
    Private Const ElribexRelNewTopicFolder As String = "\elribex\programs\develop\Pyramide\NewTopics"
    Private Const PyramideSubFolder As String = "Pyramide"
    Private Const CHMExtension As String = ".chm"
    Private Const CHMSubfolder As String = "CHM"
    Private Const TXTExtension As String = ".txt"
    Private Const BMPExtension As String = ".png"

    ''' <summary>
    ''' Tried in array order by TryGetElribexServer. Each lookup takes the first entry whose
    ''' folder exists.
    ''' </summary>
    Private ElribexSeverPossibleNames() As String = My.Settings.HelpServerNames.Split(";"c)

    Private Const SyllableElribex = "elribex."
    ''' <summary>
    ''' Length of the prefix, 7 for "elribex.", used to cut it off topic names.
    ''' </summary>
    Private SyllableElribexLen As Integer = Len(SyllableElribex)
    ''' <summary>
    ''' Set by ShowHelp and read later by ShowHelpTopic and GenerateHelpForTopic. It therefore
    ''' carries the prefix state of the last ShowHelp call on this instance.
    ''' </summary>
    Private SyllableElribexWasStripped As Boolean = False

    Private Separator As String = Path.DirectorySeparatorChar
    Private _HHExeFilename As String = ""
    Private _HaveValidProgramCHMFile As Boolean = False
    Private _HaveValidPyramideFile As Boolean = False
    Private _HaveValidHHexe As Boolean = False
    Private _HaveValidURLRoot As Boolean = False
    Private _HaveElribexServer As Boolean = False
    Private _PyramideSupport As Boolean = True
    Private _ElribexServerHelpFileFolder As String = ""
    Private _PyramideCHMFilename As String = ""
    Private _ProgramCHMFilename As String = ""

    Private GenerateHelpSupport As Boolean = False
#End Region

#Region "   Properties and constructors"
    ''' <summary>
    ''' Constructor für einen Helpaufruf
    ''' </summary>
    ''' <param name="GenerateHelpSupport">bei Angabe von 'True' werden Helpgerüste erzeugt</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal GenerateHelpSupport As Boolean = False)

        '#############################################################################################################
        '######## Prüfung auf Serververbindung für Pyramide
        '#############################################################################################################

        Me.GenerateHelpSupport = GenerateHelpSupport

        ' The server probe has to run before TryGetCHMFilename, which only copies from the
        ' server when _HaveElribexServer is set. Constructing a Help therefore touches the
        ' network shares.
        _ElribexServerHelpFileFolder = TryGetElribexServer(ElribexRelCHMFolder)

        If _ElribexServerHelpFileFolder <> "" Then
            _HaveElribexServer = True
        Else
            _HaveElribexServer = False
        End If


        '#############################################################################################################
        '######## Prüfung auf Einhängen von HH.exe, der Microsoft HTML-Hilfe
        '#############################################################################################################
        _HHExeFilename = TryGetHHexe()

        If _HHExeFilename <> "" Then
            _HaveValidHHexe = True
        Else
            _HaveValidHHexe = False
        End If


        '#############################################################################################################
        '######## Prüfung auf etwas hilfreiches am Server
        '#############################################################################################################
        '############# Suche nach chm-Datei für das laufende Programm und nach Pyramide.chm, hierbei wird gleich kopiert, wenn der Server neuere Dateien hat
        TryGetCHMFilename()

        ' PyramideSupport starts equal to server reachability; the setter can only keep or
        ' clear it.
        _PyramideSupport = _HaveElribexServer

    End Sub
    ''' <summary>
    ''' true, wenn Dateien auf Cervusserver angegriffen werden können
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HaveElribexRights As Boolean
        Get
            Return _HaveElribexServer
        End Get
    End Property

    ''' <summary>
    ''' true, wenn 'HH.exe' (Aufrufeprogramm für *.chm - Dateien) gefunden wurde
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HaveValidHHExe As Boolean
        Get
            Return _HaveValidHHexe
        End Get
    End Property

    ''' <summary>
    ''' true, wenn die CHM-Datei für die Pyramidehilfe gefunden wurde
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HaveValidPyramideCHM As Boolean
        Get
            Return _HaveValidPyramideFile
        End Get
    End Property

    ''' <summary>
    ''' true, wenn die CHM-Datei für das laufende Programm gefunden wurde 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HaveValidProgramCHM As Boolean
        Get
            Return _HaveValidProgramCHMFile
        End Get
    End Property


    ''' <summary>
    ''' Zugriff auf Pyramidulrootserver und die Option, Pyramidehilfe zu suchen und schliesslich anzuzeigen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PyramideSupport As Boolean
        Get
            Return _PyramideSupport
        End Get
        Set(ByVal value As Boolean)
            ' Cannot be switched on when no server folder was found.
            _PyramideSupport = value AndAlso _HaveElribexServer
        End Set
    End Property

    ''' <summary>
    ''' CHM-Pfad für das laufende Programm
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProgramCHMFilename As String
        Get
            Return _ProgramCHMFilename
        End Get
    End Property

    ''' <summary>
    ''' CHM-Pfad für die Pyramidehilfe
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PyramideCHMFilename As String
        Get
            Return _PyramideCHMFilename
        End Get
    End Property

    ''' <summary>
    ''' Serverfoldername
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ElribexServerHelpFileFolder As String
        Get
            Return _ElribexServerHelpFileFolder
        End Get
    End Property


#End Region

#Region "   Filebehandlung + Pfaddefinition"
    ''' <summary>
    ''' sucht den richtigen chm-Pfad, falls vorhanden, für das ausgelöste Programm
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TryGetCHMFilename()
        Dim ServerFileName As String = ""   'Dateiname auf Server einschliesslich vollem Pfad
        Dim LocalFileName As String = ""    'Dateiname auf Client einschliesslich vollem Pfad
        ' Requires a managed entry assembly. Otherwise GetEntryAssembly is Nothing and this
        ' line throws out of the constructor.
        Dim EXEPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)

        Dim EXEName As String = System.Reflection.Assembly.GetEntryAssembly().GetName().Name

        ' For C:\Apps\Tool.exe this is C:\Apps\Tool.chm.
        Dim ProgrammCHMFilename = EXEPath + Separator + EXEName + CHMExtension


        ' A chm next to the exe wins, and the Pyramide file is then disabled. In this case
        ' ShowHelp never falls back to Pyramide.chm.
        If File.Exists(ProgrammCHMFilename) Then
            _ProgramCHMFilename = ProgrammCHMFilename
            _HaveValidProgramCHMFile = True

            _PyramideCHMFilename = ""
            _HaveValidPyramideFile = False
        Else
            If _HaveElribexServer Then
                ' An error while copying the program chm does not stop the Pyramide copy.
                ' Any other IO or access error ends the copies and is traced. Flags already set
                ' before the error keep their values.
                Try
                    Dim IsCopy As Boolean = False
                    '############################# Pfad erzeugen
                    Dim LocalAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                    Dim SuperPath As String = LocalAppData + Separator + "Elribex"
                    If Not Directory.Exists(SuperPath) Then Directory.CreateDirectory(SuperPath)
                    If Not Directory.Exists(SuperPath + Separator + EXEName) Then Directory.CreateDirectory(SuperPath + Separator + EXEName)


                    '############### Programm-chm kopieren
                    ServerFileName = _ElribexServerHelpFileFolder + Separator + EXEName + Separator + CHMSubfolder + Separator + EXEName + CHMExtension
                    LocalFileName = SuperPath + Separator + EXEName + Separator + EXEName + CHMExtension
                    Dim ProgramCHMAvailable As Boolean
                    Try
                        ProgramCHMAvailable = CopyFromServerToLocal(ServerFileName, LocalFileName)
                    Catch ex As Exception
                        System.Diagnostics.Trace.WriteLine(ex.ToString())
                        ' A failed copy still leaves an earlier local copy usable.
                        ProgramCHMAvailable = File.Exists(LocalFileName)
                    End Try
                    If ProgramCHMAvailable Then
                        _ProgramCHMFilename = LocalFileName
                        _HaveValidProgramCHMFile = True
                    Else
                        _ProgramCHMFilename = ""
                        _HaveValidProgramCHMFile = False
                    End If

                    '############### Pyramidehilfe kopieren
                    ServerFileName = _ElribexServerHelpFileFolder & Separator + PyramideSubFolder + Separator + CHMSubfolder + Separator + ElribexCHM
                    ' Pyramide.chm is copied into each program's own folder, so every program
                    ' keeps a separate copy.
                    LocalFileName = SuperPath + Separator + EXEName + Separator + ElribexCHM
                    If CopyFromServerToLocal(ServerFileName, LocalFileName) Then
                        _PyramideCHMFilename = LocalFileName
                        _HaveValidPyramideFile = True
                    Else
                        _PyramideCHMFilename = ""
                        _HaveValidPyramideFile = False
                    End If

                Catch ex As Exception
                    System.Diagnostics.Trace.WriteLine(ex.ToString())
                End Try
            Else  'Pyramideserver ist nicht erreichbar
            End If
        End If
    End Sub
    ''' <summary>
    ''' kopiert Datei aus Server auf Client, wenn die Datei auf dem Server neuer ist oder lokal fehlt
    ''' </summary>
    ''' <param name="ServerCHM">Filename auf Server komplett mit Pfad</param>
    ''' <param name="LocalCHM">Filename auf lokalem Client komplett mit Pfad</param>
    ''' <returns>true = Datei auf Server vorhanden; false = Datei auf Server nicht vorhanden</returns>
    ''' <remarks></remarks>
    Private Function CopyFromServerToLocal(ServerCHM As String, LocalCHM As String) As Boolean
        Dim IsCopy As Boolean = False

        If File.Exists(ServerCHM) Then
            If File.Exists(LocalCHM) Then
                Dim ServerDate As Date = File.GetLastWriteTime(ServerCHM)
                Dim LocalDate As Date = File.GetLastWriteTime(LocalCHM)

                ' Only a strictly newer server file is copied. A local file with the same or a
                ' later write time is kept even if its content differs.
                If ServerDate > LocalDate Then
                    IsCopy = True
                Else
                    IsCopy = False
                End If
            Else ' local existiert nicht
                Dim ServerDate As Date = Now
                IsCopy = True
            End If


            ' Overwrite is needed because an older local file may already exist.
            If IsCopy Then File.Copy(ServerCHM, LocalCHM, True)

            Return True
        Else ' Server CHM existiert nicht
            Return False
        End If
    End Function

    ''' <summary>
    ''' Override HH.exe Pfad
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HHExeFilename As String
        Get
            Return _HHExeFilename
        End Get
        Set(ByVal value As String)
            ' Invalid paths are ignored without error and the previous value stays. Any
            ' existing .exe is accepted, with the extension compared case-insensitively.
            If File.Exists(value) AndAlso LCase(Path.GetExtension(value)) = ".exe" Then
                _HHExeFilename = value
                _HaveValidHHexe = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' sucht nach dem Pfad für die 'hh.exe'
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TryGetHHexe() As String
        Dim WindowsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)

        ' Only the Windows folder is searched.
        Dim HHExecommand As String = WindowsPath + Separator + HHExeFileTitle
        If File.Exists(HHExecommand) Then
            Return HHExecommand
        Else
            Return ""
        End If
    End Function
#End Region

#Region "   Helpanzeige"
    ''' <summary>
    ''' Versucht topic im angegebenen Helpfile anzuzeigen, wenn nicht, wird mit false abgebrochen
    ''' </summary>
    ''' <param name="CHMFileName">eine *.chm Datei</param>
    ''' <param name="Topic">ein Topic in der *.chm-Datei</param>
    ''' <param name="HTMLExtension"></param>
    ''' <returns>false = Aufruf gelang nicht, true = Hilfeanzeige erfolgreich</returns>
    ''' <remarks></remarks>
    Private Function ShowHelpTopic(ByVal CHMFileName As String, ByVal Topic As String, ByVal HTMLExtension As String) As Boolean
        Dim rStr As Boolean

        Try

            Dim proc As New Process
            'HH-Programm mit entsprechendem Parameter starten
            proc.StartInfo.FileName = HHExeFilename

            If Topic <> "" Then

                'Aufruf: HH.exe ms-its:HelpPath.chm::/Topic.html

                Dim ElribexWasStripped As String = "Elribex."
                ' The stripped prefix is put back as "Elribex." in this casing, whatever casing
                ' the caller used.
                If SyllableElribexWasStripped = False Then ElribexWasStripped = ""

                ' Example: ms-its:C:\Help\Tool.chm::/Main.Form1.htm for topic Main.Form1 and
                ' extension .htm.
                proc.StartInfo.Arguments = Protocol + CHMFileName + "::/" + ElribexWasStripped + Topic + HTMLExtension
            Else
                proc.StartInfo.Arguments = """" + CHMFileName + """"
            End If

            proc.Start()
            Return True


        Catch ex As Exception
            rStr = False
        End Try
        Return rStr
    End Function
    ''' <summary>
    ''' Start der Helpanzeige für einen bestimmten Topic
    ''' </summary>
    ''' <param name="TopicName">Name des Topics</param>
    ''' <param name="DoNotStripSyllableElribex">false, wenn 'elribex.' vom Dateinamen entfernt werden soll</param>
    ''' <param name="GenerateHelpSupport">'true' generiert Hilfetopic als TXT-Datei zur Übernahme in Pyramidesystem</param>
    ''' <returns>Status der Helpanzeige; true, wenn Hilfe angezeigt werden konnte</returns>
    ''' <remarks></remarks>
    Public Function ShowHelp(ByVal TopicName As String, Optional ByVal DoNotStripSyllableElribex As Boolean = False, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean
        Dim Success As Boolean = False
        '0: not found;   1: .htm found   ;   -1: .html  found
        Dim IsTopicProgram As Integer = 0

        Dim NotFoundDotHTM As Boolean = False   'true, wenn die Programm-chm ohne Topic angezeigt werden soll

        Dim NotFoundPyramideDotHTM As Boolean = False  'true, wenn die Pyramide-chm ohne Topic angezeigt werden soll

        Dim StrippedTopicName As String = ""

        'Datei suchen
        '###### Dateinamen bilden und Topicname abschneiden, wenn Bedingung zutrifft

        Me.GenerateHelpSupport = GenerateHelpSupport

        If DoNotStripSyllableElribex Then
            StrippedTopicName = TopicName
            SyllableElribexWasStripped = False
        Else
            ' The comparison is case-insensitive, so "Elribex.Main.Form1" and
            ' "elribex.Main.Form1" both become "Main.Form1".
            If LCase(Left(TopicName, SyllableElribexLen)) = SyllableElribex Then
                StrippedTopicName = Mid(TopicName, SyllableElribexLen + 1)
                SyllableElribexWasStripped = True
            Else
                StrippedTopicName = TopicName
                SyllableElribexWasStripped = False
            End If
        End If


        '############################ geht das Programm-chm auf
        'pruefen, ob gesuchtes Topic vorhanden ist

        If _HaveValidProgramCHMFile AndAlso _HaveValidHHexe Then
            IsTopicProgram = 0
            If StrippedTopicName <> "" Then
                IsTopicProgram = IsTopicInCHM(_ProgramCHMFilename, StrippedTopicName)

                Select Case IsTopicProgram
                    Case 1 ' 1: .htm found
                        Success = ShowHelpTopic(_ProgramCHMFilename, StrippedTopicName, HTM)
                    Case -1 ' -1: .html  found
                        Success = ShowHelpTopic(_ProgramCHMFilename, StrippedTopicName, ".html")
                    ' A missing topic falls through to the Pyramide search when that file
                    ' exists. Otherwise the program chm is opened without a topic.
                    Case 0 ' 0: not found
                        If _HaveValidPyramideFile = False Then
                            NotFoundDotHTM = True
                        Else
                            Success = False
                        End If

                End Select
            Else ' StrippedTopicName = "" : nur chm-Datei öffnen
                NotFoundDotHTM = True
            End If


        End If
        '############################ Wenn Help bisher noch nicht erfolgreich angezeigt wurde, die Pyramidehilfe anzeigen
        If Not Success AndAlso _HaveValidPyramideFile AndAlso _HaveValidHHexe Then
            IsTopicProgram = 0
            If StrippedTopicName <> "" Then
                IsTopicProgram = IsTopicInCHM(_PyramideCHMFilename, StrippedTopicName)

                Select Case IsTopicProgram
                    Case 1 ' 1: .htm found
                        Success = ShowHelpTopic(_PyramideCHMFilename, StrippedTopicName, HTM)
                    Case -1 ' -1: .html  found
                        Success = ShowHelpTopic(_PyramideCHMFilename, StrippedTopicName, ".html")
                    Case 0

                        ' A template is written only when both PyramideSupport and the
                        ' argument are set. Success stays False, so nothing is shown here.
                        If _PyramideSupport And GenerateHelpSupport Then
                            GenerateHelpForTopic(StrippedTopicName)
                            Success = False
                        End If
                End Select
            Else
                NotFoundPyramideDotHTM = True
            End If
        End If


        '############################ Wenn Help bisher noch nicht erfolgreich angezeigt wurde, die Pyramidehilfe erzeugen,
        '############################ sofern Pyramideserver erreicht wird
        If Not Success AndAlso Not _HaveValidPyramideFile AndAlso _HaveValidHHexe Then
            If _PyramideSupport And GenerateHelpSupport Then
                GenerateHelpForTopic(StrippedTopicName)
                Success = False
            Else
                Success = False
            End If
        End If


        '############################ die Pyramide-Home-Page oder Program.html-Home-Page anzeigen,
        '############################ wenn kein Thema angegeben worden ist
        If NotFoundDotHTM Then
            Success = ShowHelpTopic(_ProgramCHMFilename, "", ".html")
        Else
            If NotFoundPyramideDotHTM Then
                Success = ShowHelpTopic(_PyramideCHMFilename, "", ".html")
            End If
        End If


        Return Success
    End Function
#End Region

#Region "   Helpgeneration"
    '############################################################################################################################
    '## Hilfefiles generieren
    ''' <summary>
    ''' liefert die serverpfade aus Pyramidesystem für die Generierung von Help-files zurück
    ''' </summary>
    ''' <param name="ElribexFolder"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TryGetElribexServer(ElribexFolder As String) As String

        ' Returns the first existing server folder, or an empty string when none exists.
        ' Callers test for the empty string.
        For Each Serverpfade In ElribexSeverPossibleNames

            Dim Foldername = Serverpfade + ElribexFolder

            If Directory.Exists(Foldername) Then
                Return Foldername
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Screencopy von aktuellem Screen erstellen
    ''' </summary>
    ''' <param name="Filename"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GenerateScreenCopyForActiveWindow(Filename As String) As Boolean


        ' Nothing is captured unless GenerateHelpSupport is set.
        Dim myRECT As New RECT

        If GenerateHelpSupport Then

            Try
                ' GetActiveWindow only sees windows of the calling thread, so this has to run
                ' on the UI thread to capture anything.
                Dim hWndcapture As IntPtr = GetActiveWindow()

                ' If a window is oculty, get its real location, else 0,0 is returned
                If GetWindowRect(hWndcapture, myRECT) Then

                    ' Size comes from screen coordinates; for example, left 100 and right 900
                    ' give 800 pixels. A zero size throws, and the Catch returns False.
                    Using bmpCapture As New System.Drawing.Bitmap(myRECT.x2 - myRECT.x1, myRECT.y2 - myRECT.y1)

                    Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmpCapture)

                    ' Take a screenshot
                    gr.CopyFromScreen(New System.Drawing.Point(myRECT.x1, myRECT.y1),
                              New System.Drawing.Point(0, 0),
                              New System.Drawing.Size(myRECT.x2 - myRECT.x1, myRECT.y2 - myRECT.y1))

                    gr.Dispose()

                    ' Save the captured image
                    bmpCapture.Save(Filename, ImageFormat.Png)
                    Return True
                    End Using
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Writes a text template and one screenshot for a topic missing from the help. Prefers the
    ''' server new-topic folder and falls back to MyDocuments\ElribexPyramide\&lt;assembly
    ''' name&gt;.
    ''' </summary>
    Private Sub GenerateHelpForTopic(ByVal Topic As String)
        Dim FileName As String

        '## Foldername ermitteln
        Dim FolderName = TryGetElribexServer(ElribexRelNewTopicFolder)

        If FolderName = "" Then
            FolderName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + Path.DirectorySeparatorChar + "ElribexPyramide" + Path.DirectorySeparatorChar + My.Application.Info.AssemblyName
            If Directory.Exists(FolderName) = False Then
                Directory.CreateDirectory(FolderName)
                If Not Directory.Exists(FolderName) Then Exit Sub
            End If
        End If

        Dim Bildname As String = ""

        If FolderName <> "" Then
            FileName = FolderName + Separator + Topic + TXTExtension

            ' An existing template is never overwritten, so notes already typed into it
            ' survive repeated calls.
            If Not File.Exists(FileName) Then 'Datei erzeugen
                'Datei erzeugen
                Dim myFile As System.IO.FileStream = File.Create(FileName)
                'Wenn die Datei erfolgreich erstellt wurde Informationen reinschreiben
                If myFile.CanWrite Then

                    '###### Titel generieren *********************************************************************************
                    Dim TitleMittel As String = Path.GetExtension(Topic)
                    If TitleMittel <> "" Then
                        TitleMittel = Mid(TitleMittel, 2) ' führenden Punkt entfernen
                    End If
                    TitleMittel = "[" & TitleMittel & "]"

                    '###### Vorspann *****************************************************************************************
                    Dim str As String = Environment.UserName + ", " + Now.ToString + Chr(13) + Chr(10)
                    If SyllableElribexWasStripped Then
                        str = str + "Programmhilfe zu 'Elribex." + Topic + "'" + Chr(13) + Chr(10)
                    Else
                        str = str + "Programmhilfe zu '" & Topic + "'" + Chr(13) + Chr(10)
                    End If
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + "Freigabe für Übernahme in Pyramide: ja" + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + Chr(13) + Chr(10)

                    '###### Anweisungen für Pyramide Membereintrag ***********************************************************
                    str = str + "Topic in Pyramide " + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + "   Name                   : " + Topic + Chr(13) + Chr(10)
                    str = str + "   Title                  : " + TitleMittel + Chr(13) + Chr(10)
                    str = str + "   Content                : " + TitleMittel + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + Chr(13) + Chr(10)

                    '###### Anweisungen für Pyramide Bildübernahme ***********************************************************
                    str = str + "Bild(er) in Pyramide " + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + "   PNG(s) übernehmen      : ja" + Chr(13) + Chr(10)
                    str = str + "   PNG(s) beschneiden     : nein" + Chr(13) + Chr(10)
                    str = str + "   Rücksprache            : nein" + Chr(13) + Chr(10)
                    str = str + "   Bemerkung              : " + Chr(13) + Chr(10)
                    str = str + "   " + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + Chr(13) + Chr(10)

                    '###### Anweisungen für Pyramide Textübernahme ***********************************************************
                    str = str + "Beginn des Topic Textes" + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + Chr(13) + Chr(10)
                    str = str + Chr(13) + Chr(10)
                    str = str + Chr(13) + Chr(10)
                    str = str + Chr(13) + Chr(10)

                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + "Ende des Topic Textes" + Chr(13) + Chr(10)
                    str = str + Chr(13) + Chr(10)
                    str = str & "------------------------------------------------------------------------------------------------------" & Chr(13) & Chr(10)
                    str = str + "Bemerkung:" + Chr(13) + Chr(10) + Chr(13) + Chr(10)

                    '##############################################################
                    'String mit Information codieren
                    Dim bytesToWrite As Byte() = System.Text.Encoding.Unicode.GetBytes(str)
                    'schreiben und geöffneten Stream schließen
                    myFile.Write(bytesToWrite, 0, bytesToWrite.Length)
                    myFile.Close()

                End If

            End If

            ' Picks the first free name from Topic00.png to Topic99.png. If all 100 exist, no
            ' screenshot is taken and Bildname keeps Topic99.png.
            For loop1 = 0 To 99
                Bildname = FolderName + Separator + Topic + Format(loop1, "00") + BMPExtension
                If Not File.Exists(Bildname) Then
                    GenerateScreenCopyForActiveWindow(Bildname)
                    Exit For
                End If
            Next

            ' Both files are opened with the program associated with their extension, for the
            ' user to fill in.
            ShowFile(FileName)
            ShowFile(Bildname)
        End If

    End Sub

    ''' <summary>
    ''' Start errors, such as a missing file or no associated program, are swallowed.
    ''' </summary>
    Private Sub ShowFile(ByVal File As String)
        Try
            Dim proc As New Process
            'Datei mit zugeordnetem Programm starten
            proc.StartInfo.FileName = File
            proc.Start()
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "   Überprüfung, ob ein Topic in der chm-Datei enthalten ist"
    '############################################################################################################################
    '## Überprüfung, ob ein Topic in der chm-Datei enthalten ist
    '0: not found;   1: .htm found   ;   -1: .html  found
    Private Function IsTopicInCHM(ByVal CHMFilename As String, ByVal Topic As String) As Integer
        Dim rStr As Integer = 0
        ' Windows overlap by this many bytes so that a name split across two windows is still
        ' found. For a 10-character topic the overlap is 20 and each step advances 4076 bytes.
        Dim CharsNecessary As Integer = Len(Topic) + 10
        Dim BufferLen As Integer = 4096

        Dim myFile As FileStream = File.OpenRead(CHMFilename)

        'Wenn die Datei erfolgreich geöffnet wurde Informationen lesen
        If myFile.CanRead Then
            Dim loop1 As Integer
            Dim len As Long
            loop1 = 0
            len = myFile.Length

            Do While True
                ' Windows are up to 4096 bytes; the last one may be shorter.
                If loop1 >= len Then Exit Do
                Dim bytesToRead(BufferLen) As Byte

                myFile.Position = loop1
                myFile.Read(bytesToRead, 0, BufferLen)

                ' ASCII decoding turns bytes above 127 into '?', so topics with non-ASCII
                ' characters never match. Contains is case-sensitive.
                Dim str As String = System.Text.Encoding.ASCII.GetString(bytesToRead)

                If str.Contains(Topic) Then
                    ' .html must be tested before .htm, because Topic.htm is also a prefix of
                    ' Topic.html and would match both.
                    If str.Contains(Topic + ".html") Then
                        rStr = -1
                        Exit Do
                    ElseIf str.Contains(Topic + HTM) Then
                        rStr = 1
                        Exit Do
                    Else
                        ' A bare name without either extension does not end the scan; later
                        ' windows are still searched.
                        rStr = 0
                    End If
                End If

                loop1 = loop1 + BufferLen - CharsNecessary
            Loop

        Else
            rStr = 0
        End If
        myFile.Close()
        Return rStr
    End Function

#End Region

#Region "   Shared Functions"
    ''' <summary>
    ''' direktes Anzeigen des Hilfethemas
    ''' </summary>
    ''' <param name="Topic">Themaname</param>
    ''' <returns>false, wenn Dokument nicht gefunden wurde</returns>
    ''' <remarks></remarks>
    Public Shared Function TryShowHelp(ByVal Topic As String, Optional GenerateHelpSupport As Boolean = True) As Boolean
        Dim Hilfe As New Help(False)
        Return Hilfe.ShowHelp(Topic, False, GenerateHelpSupport)
    End Function

    Public Shared ReadOnly Property PyramideVisualStyle As String
        Get
            Return "VS2013Blue"
        End Get
    End Property
#End Region
End Class
