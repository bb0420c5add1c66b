Imports System
Imports System.IO
Imports System.IO.Path
Imports System.Text
Imports System.Windows.Media.Imaging
Imports Microsoft.VisualBasic.FileSystem
Imports System.Xml
Imports ExifLibrary

Public Class HiTag

#Region " Constants"
    Private EmptyString As String = ""
    Private Delimiter As String = "*"
    Private HiTagname As String = "HiTag" & Delimiter
#End Region
    'Lokale Eigenschaften

#Region " Members"
    ''' <summary>
    ''' The UserComment property of EXIFFile that carries the tag XML. AddEXIFInfo sets it, Read
    ''' parses its value and Save writes new XML into it before EXIFFile is saved; Read and Save
    ''' only touch it while EXIFValid is True.
    ''' </summary>
    Private EXIFProperty As ExifLibrary.ExifProperty = Nothing
    ''' <summary>
    ''' Result of the first UserComment lookup in AddEXIFInfo; Nothing means the picture had no such
    ''' property yet, and one is added before EXIFProperty is taken.
    ''' </summary>
    Private UC As ExifLibrary.ExifProperty = Nothing
    Private DOC As XmlDocument = Nothing
#End Region
    'Neue Eigenschaften


#Region " Classes and Properties with HiTag content"

    Private _Notes As String = ""
    Public Property Notes As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            _Notes = Value
        End Set
    End Property
    'Wichtigkeit hoch: Bild>Variation>VOrlage>Plan>Ausführung>Mängelgruppe>Mangel, Gerät

    Private _TagEvent As HiTagEvent = New HiTagEvent
    Public Property TagEvent As HiTagEvent
        Get
            Return _TagEvent
        End Get
        Set(ByVal value As HiTagEvent)
            _TagEvent = value
        End Set
    End Property

    'folder and drivename are as read from path.getdrive and path.getdirectory

    Private _TagLocation As New HiTagLocation
    ''' <summary>
    ''' Holds two coordinate pairs: Latitude and Longitude come from the tag XML and are what
    ''' ApplyLocationToEXIF writes, while EXIFLatitude and EXIFLongitude are filled from the
    ''' picture's GPS tags by AddEXIFInfo.
    ''' </summary>
    Public Property TagLocation As HiTagLocation
        Get
            Return _TagLocation
        End Get
        Set(ByVal Value As HiTagLocation)
            _TagLocation = Value
        End Set
    End Property

    Private _TagLegend As New HiTagLegend
    ''' <summary>
    ''' Legend positions and font size are kept as fractions of the picture, while the XML stores
    ''' percentages, so a fraction of 0.25 is written as 25 and read back as 0.25.
    ''' </summary>
    Public Property TagLegend As HiTagLegend
        Get
            Return _TagLegend
        End Get
        Set(ByVal Value As HiTagLegend)
            _TagLegend = Value
        End Set
    End Property

    'Damit nicht irgendein Blödsinn geëncodet und übertragen wird

    Private _ValidPicture As Boolean = False
    Public Property ValidPicture As Boolean
        Get
            Return _ValidPicture
        End Get
        Set(ByVal Value As Boolean)
            _ValidPicture = Value
        End Set
    End Property

    Private _Dirty As Boolean = False
    Public Property Dirty As Boolean
        Get
            Return _Dirty
        End Get
        Set(ByVal Value As Boolean)
            _Dirty = Value
        End Set
    End Property

    Private _RowNumerInPictureList As Integer = -1
    Public Property RowNumerInPictureList As Integer
        Get
            Return _RowNumerInPictureList
        End Get
        Set(ByVal Value As Integer)
            _RowNumerInPictureList = Value
        End Set
    End Property

    Private _WidthO As Integer = 0
    Public Property WidthO As Integer
        Get
            Return _WidthO
        End Get
        Set(ByVal Value As Integer)
            _WidthO = Value
        End Set
    End Property

    Private _HeightO As Integer = 0
    Public Property HeightO As Integer
        Get
            Return _HeightO
        End Get
        Set(ByVal Value As Integer)
            _HeightO = Value
        End Set
    End Property

    'Bildname bedeutet, wie im Bild selbst erscheint

    Private _PictureName As String = EmptyString
    Public Property PictureName As String
        Get
            Return _PictureName
        End Get
        Set(ByVal Value As String)
            _PictureName = Value
        End Set
    End Property

    'Metadaten

    'Wer und wann die Informationen erzeugt hat, diese Parameter werden beim Speichern der Metadaten erzeugt
    Private _Infoname As String = EmptyString
    Public Property Infoname As String
        Get
            Return _Infoname
        End Get
        Set(ByVal Value As String)
            _Infoname = Value
        End Set
    End Property

    Private _Username As String = EmptyString
    ''' <summary>
    ''' Filled only from the User attribute of the Info element when reading; CompileXMLNew writes
    ''' Environment.UserName there, not this value.
    ''' </summary>
    Public Property Username As String
        Get
            Return _Username
        End Get
        Set(ByVal Value As String)
            _Username = Value
        End Set
    End Property


    Private _InfoDate As String = EmptyString
    ''' <summary>
    ''' Save sets it to the long date of the current moment, but CompileXMLNew writes its own
    ''' dd.MM.yyyy date into the Info element, so after a re-read it holds that short form.
    ''' </summary>
    Public Property InfoDate As String
        Get
            Return _InfoDate
        End Get
        Set(ByVal Value As String)
            _InfoDate = Value
        End Set
    End Property

    Private _Filename As String = ""
    Public Property Filename As String
        Get
            Return _Filename
        End Get
        Set(ByVal Value As String)
            _Filename = Value
        End Set
    End Property

    Private _ZenvitiaFileName As String = ""
    Public Property ZenvitiaFileName As String
        Get
            Return _ZenvitiaFileName
        End Get
        Set(ByVal Value As String)
            _ZenvitiaFileName = Value
        End Set
    End Property


    Private _FileDate As DateTime = Nothing
    ''' <summary>
    ''' Date from FileDateTime in the constructor; stays at DateTime's default value when the file
    ''' did not exist.
    ''' </summary>
    Public Property FileDate As DateTime
        Get
            Return _FileDate
        End Get
        Set(ByVal Value As DateTime)
            _FileDate = Value
        End Set
    End Property

    Private _FileLength As Long = 0
    Public Property FileLength As Long
        Get
            Return _FileLength
        End Get
        Set(ByVal Value As Long)
            _FileLength = Value
        End Set
    End Property

    Private _EXIFDate As DateTime = Nothing
    ''' <summary>
    ''' Taken from the EXIF DateTime tag; AddEXIFInfo resets it to DateTime's default value before
    ''' scanning, so that default means the picture has no such tag.
    ''' </summary>
    Public Property EXIFDate As DateTime
        Get
            Return _EXIFDate
        End Get
        Set(ByVal Value As DateTime)
            _EXIFDate = Value
        End Set
    End Property

    Private _Markers As New List(Of HiMarker)
    Public Property Markers As List(Of HiMarker)
        Get
            Return _Markers
        End Get
        Set(ByVal Value As List(Of HiMarker))
            _Markers = Value
        End Set
    End Property

#End Region

#Region " Classes and Properties for Tag-content"

    'Inhalt der EXIF-ZUsatztext-Eigenschaft
    'der alles vereint. Weiter unten in Tag und Detag aufgeteilt

    Private _Tag As String = ""
    Private Property Tag As String
        Get
            Return _Tag
        End Get
        Set(ByVal Value As String)
            _Tag = Value
        End Set
    End Property

    Private _Folder As String = ""
    Public Property Folder As String
        Get
            Return _Folder
        End Get
        Set(ByVal Value As String)
            _Folder = Value
        End Set
    End Property
    Private _FileCaption As String = ""
    Public Property FileCaption As String
        Get
            Return _FileCaption
        End Get
        Set(ByVal Value As String)
            _FileCaption = Value
        End Set
    End Property

    Private _Thumbnail As Image = Nothing
    Public Property Thumbnail As Image
        Get
            Return _Thumbnail
        End Get
        Set(ByVal value As Image)
            _Thumbnail = value
        End Set
    End Property


    Private _EXIFValid As Boolean = False
    ''' <summary>
    ''' True after AddEXIFInfo has loaded the EXIF block and parsed the tag, False after any error
    ''' there. Read and Save do nothing while it is False.
    ''' </summary>
    Public Property EXIFValid As Boolean
        Get
            Return _EXIFValid
        End Get
        Set(ByVal Value As Boolean)
            _EXIFValid = Value
        End Set
    End Property

    Private _BMPValid As Boolean = False
    ''' <summary>
    ''' Set by AddBMPInfo; AddInfo returns True only when this and EXIFValid are both True.
    ''' </summary>
    Public Property BMPValid As Boolean
        Get
            Return _BMPValid
        End Get
        Set(ByVal Value As Boolean)
            _BMPValid = Value
        End Set
    End Property

    Private _FileExtension As String = ""
    ''' <summary>
    ''' Lower-case extension with its dot; AddBMPInfo compares it against lower-case literals, so a
    ''' file named a.JPG still counts as ".jpg".
    ''' </summary>
    Public Property FileExtension As String
        Get
            Return _FileExtension
        End Get
        Set(ByVal Value As String)
            _FileExtension = Value
        End Set
    End Property

    'Kann eine Datei die EXIF-Erweiterung aufnehmen?
    Private _CanStoreEXIFInformation As Boolean = False
    ''' <summary>
    ''' Set by AddBMPInfo for .jpg, .jpeg and .png. Save, ApplyDateToEXIF and ApplyLocationToEXIF
    ''' write EXIFFile back into the picture only when it is True; Save still writes the side file
    ''' when it is False.
    ''' </summary>
    Public Property CanStoreEXIFInformation As Boolean
        Get
            Return _CanStoreEXIFInformation
        End Get
        Set(ByVal Value As Boolean)
            _CanStoreEXIFInformation = Value
        End Set
    End Property

    Private _ZenviTiaSubFolder As String = ""
    Public Property ZenviTiaSubFolder As String
        Get
            Return _ZenviTiaSubFolder
        End Get
        Set(ByVal Value As String)
            _ZenviTiaSubFolder = Value
        End Set
    End Property


    Private _ZenviTiaSubFolderExist As Boolean = False
    Public Property ZenviTiaSubFolderExist() As Boolean
        Get
            Return _ZenviTiaSubFolderExist
        End Get
        Set(ByVal value As Boolean)
            _ZenviTiaSubFolderExist = value
        End Set
    End Property

    Private _HiTagSubFolderExist As Boolean = False

    Public Property HiTagSubFolderExist() As Boolean
        Get
            Return _HiTagSubFolderExist
        End Get
        Set(ByVal value As Boolean)
            _HiTagSubFolderExist = value
        End Set
    End Property

    Private _HiTagSubFolder As String = ""
    Public Property HiTagSubFolder As String
        Get
            Return _HiTagSubFolder
        End Get
        Set(ByVal Value As String)
            _HiTagSubFolder = Value
        End Set
    End Property

    'Falls kein ZenviTiaVerzeichinis, und bei sonstigen Bildern, die keine EXIF-Daten aufnehmen: IPTC-Verzeichnis=Datei!

    Private _EXIFFile As ExifLibrary.ImageFile = Nothing
    ''' <summary>
    ''' Parsed EXIF data of the picture, loaded from a stream in AddEXIFInfo. Save and the Apply
    ''' methods change its properties in memory and then serialize the whole object back over the
    ''' picture file.
    ''' </summary>
    Public Property EXIFFile As ExifLibrary.ImageFile
        Get
            Return _EXIFFile
        End Get
        Set(ByVal Value As ExifLibrary.ImageFile)
            _EXIFFile = Value
        End Set
    End Property

    Private _HiTagFilename As String = ""
    Public Property HiTagFilename As String
        Get
            Return _HiTagFilename
        End Get
        Set(ByVal value As String)
            _HiTagFilename = value
        End Set
    End Property

    Private _CanHaveUserComment As Boolean = False
    Public Property CanHaveUserComment As Boolean
        Get
            Return _CanHaveUserComment
        End Get
        Set(ByVal value As Boolean)
            _CanHaveUserComment = value
        End Set
    End Property

    Private _UseNumbering As Boolean = False
    ''' <summary>
    ''' Read from the optional UseNumbering attribute of Markers, False when the attribute is
    ''' absent; written as the integer form of the Boolean, -1 for True and 0 for False.
    ''' </summary>
    Public Property UseNumbering As Boolean
        Get
            Return _UseNumbering
        End Get
        Set(ByVal value As Boolean)
            _UseNumbering = value
        End Set
    End Property

    Private _FullEXIFCapability As Boolean = False
    ''' <summary>
    ''' True only for .jpg and .jpeg; unlike CanStoreEXIFInformation it excludes .png.
    ''' </summary>
    Public Property FullEXIFCapability As Boolean
        Get
            Return _FullEXIFCapability
        End Get
        Set(ByVal value As Boolean)
            _FullEXIFCapability = value
        End Set
    End Property

#End Region

#Region " New"

    ''' <summary>
    ''' When the file does not exist, every property keeps its default and nothing is read. For
    ''' example, a file "pics\a.jpg" gets the side file "pics\ZenviTia\HiTag\a.jpg.zenvitia".
    ''' </summary>
    Public Sub New(PictureFilename As String)

        ' For a missing file nothing below runs, so Filename stays empty and EXIFValid and
        ' BMPValid stay False.
        If File.Exists(PictureFilename) Then
            Filename = PictureFilename
            Folder = GetDirectoryName(PictureFilename)
            FileCaption = GetFileName(PictureFilename)
            FileExtension = GetExtension(Filename).ToLower
            FileLength = FileLen(PictureFilename)
            FileDate = FileDateTime(PictureFilename)
            ZenviTiaSubFolder = Combine(Folder, "ZenviTia")
            ZenviTiaSubFolderExist = Directory.Exists(ZenviTiaSubFolder)
            HiTagSubFolder = Combine(Folder, "ZenviTia", "HiTag")
            HiTagSubFolderExist = Directory.Exists(HiTagSubFolder)
            HiTagFilename = Combine(HiTagSubFolder, FileCaption) & ".zenvitia"
            Markers = New List(Of HiMarker)
            ' AddInfo needs Filename, FileExtension and HiTagFilename, so it must come after every
            ' assignment above.
            AddInfo()
        End If

    End Sub

#End Region

#Region "Exif-read"

    ''' <summary>
    ''' EXIF is read first and the bitmap second: the tag parse may set WidthO and HeightO from
    ''' stored values, and AddBMPInfo then replaces them with the decoded size and sets the
    ''' capability flags that Save and the Apply methods check.
    ''' </summary>
    Public Function AddInfo() As Boolean

        AddEXIFInfo()
        AddBMPInfo()
        Return BMPValid AndAlso EXIFValid

    End Function

    Public Sub AddBMPInfo()

        Try

            ' BMP hands out a fresh copy on each access and New Bitmap copies it again, so no
            ' handle on the picture file is kept. If the file cannot be decoded, BMP shows a
            ' message and returns a blank 100 by 100 bitmap instead of throwing, which leaves
            ' WidthO and HeightO at 100.
            Dim Bm As Bitmap = New Bitmap(BMP)
            WidthO = Bm.Width
            HeightO = Bm.Height
            CanStoreEXIFInformation = (FileExtension = ".jpg" OrElse FileExtension = ".jpeg" OrElse FileExtension = ".png")
            CanHaveUserComment = CanStoreEXIFInformation
            FullEXIFCapability = (FileExtension = ".jpg" OrElse FileExtension = ".jpeg")
            BMPValid = True
            ' GetThumbnailImage scales to exactly 25 by 25 regardless of aspect ratio, so a 400 by
            ' 300 picture is squeezed into a square.
            Thumbnail = CType(Bm.GetThumbnailImage(25, 25, Nothing, Nothing).Clone, Image)
        Catch ex As Exception
            BMPValid = False
        End Try

    End Sub

#End Region

#Region "HiTag verwalten"

    ''' <summary>
    ''' Reloads the EXIF block and tag without redoing the bitmap step; because the tag parse can
    ''' overwrite WidthO and HeightO, those then hold the stored values rather than the decoded
    ''' ones.
    ''' </summary>
    Public Sub ReReadEXIFInfo()
        AddEXIFInfo()
    End Sub

    Public Sub AddEXIFInfo()

        Dim fsi As FileStream = Nothing
        Dim GLL As GPSLatitudeLongitude = Nothing
        Dim sd As StreamReader

        Try

            'Mit einem Dateistrom einlesen, weil sonst die Datei, bis die Objekte entsorgt sind, gesperrt ist!
            'Allerdings wer. FileStream mit der falschen OpenMode.... angelegt, daher fsi.CanRead der Werte false.

            fsi = New FileStream(Filename, FileMode.Open)
            Dim bb As Boolean = (InStr(Filename, "009") <> 0)
            ' The whole EXIF block is parsed into memory here, which is why the stream can be
            ' closed right after; later saves reopen the file.
            EXIFFile = ExifLibrary.ImageFile.FromStream(fsi)
            If EXIFFile Is Nothing Then Debugger.Break()
            fsi.Close()

            ' If the picture has no user comment, an empty one is added so that EXIFProperty
            ' refers to a property inside EXIFFile and a later Save has something to fill.
            UC = GetUserComment()
            If UC Is Nothing Then 'Dann soll in der Datei geschaut werden!

                'EXIFProperty à EIFFile à EXIFProperty Value is getting useless

                EXIFFile.Properties.Add(ExifTag.UserComment, "")
                EXIFProperty = GetUserComment()
            Else

                EXIFProperty = UC
            End If

            ' An empty comment falls back to the side file: its first line becomes the comment
            ' value in memory, so a picture that cannot hold EXIF, or whose comment was cleared,
            ' still gets its tag. Nothing is written to the picture here.
            If EXIFProperty.Value.ToString = "" Then
                If System.IO.File.Exists(HiTagFilename) Then
                    sd = File.OpenText(HiTagFilename)
                    EXIFProperty.Value = sd.ReadLine
                    sd.Close()
                End If
            End If

            EXIFValid = EXIFProperty IsNot Nothing

            ' Read runs before the GPS scan because parsing a Location element replaces
            ' TagLocation with a new object; the EXIF coordinates set below land on that new
            ' object and are kept.
            Read()
            EXIFValid = True
            GLL = Nothing
            ' NaN marks a missing coordinate; it passes the sign flip below unchanged, since
            ' negating NaN gives NaN.
            TagLocation.EXIFLongitude = Double.NaN
            TagLocation.EXIFLatitude = Double.NaN
            EXIFDate = Nothing

            For Each EXIFPropertyROC In EXIFFile.Properties
                If EXIFPropertyROC.Tag = ExifLibrary.ExifTag.GPSLongitude Then
                    ' The value holds degrees, minutes and seconds as fractions, and ToFloat
                    ' combines them into decimal degrees. The reference tags give the sign after
                    ' this loop.
                    Dim EXIFW As MathEx.UFraction32() = CType(EXIFPropertyROC.Value, MathEx.UFraction32())
                    GLL = New ExifLibrary.GPSLatitudeLongitude(ExifTag.GPSLongitude, EXIFW)
                    TagLocation.EXIFLongitude = GLL.ToFloat
                End If

                If EXIFPropertyROC.Tag = ExifLibrary.ExifTag.GPSLatitude Then
                    Dim EXIFW As MathEx.UFraction32() = CType(EXIFPropertyROC.Value, MathEx.UFraction32())
                    GLL = New ExifLibrary.GPSLatitudeLongitude(ExifTag.GPSLatitude, EXIFW)
                    TagLocation.EXIFLatitude = GLL.ToFloat
                End If

                ' DirectCast expects the library to hand this tag over as a DateTime; any other
                ' type throws and sends control to the Catch below.
                If EXIFPropertyROC.Tag = ExifLibrary.ExifTag.DateTime Then
                    Dim EXIFW As DateTime = DirectCast(EXIFPropertyROC.Value, DateTime)
                    EXIFDate = EXIFW
                End If
            Next
            ' The reference tags "S" and "W" put the coordinate in the southern or western hemisphere.
            For Each EXIFPropertyROC In EXIFFile.Properties
                ' The sign is applied in a separate pass because the reference tags may come
                ' before the coordinate tags in the collection, and the first pass would overwrite
                ' an earlier flip; a latitude of 33.86 with reference "S" ends as -33.86.
                If EXIFPropertyROC.Name = "GPSLatitudeRef" AndAlso EXIFPropertyROC.Value.ToString = "S" Then TagLocation.EXIFLatitude = -TagLocation.EXIFLatitude
                If EXIFPropertyROC.Name = "GPSLongitudeRef" AndAlso EXIFPropertyROC.Value.ToString = "W" Then TagLocation.EXIFLongitude = -TagLocation.EXIFLongitude
            Next

        Catch ex As Exception
            ' Any failure, including malformed tag XML, a locked file or data the EXIF library
            ' cannot parse, ends here with a message and EXIFValid False, so Read and Save skip
            ' the picture.
            MsgBox("ZenviTia hat ein Problem, die EXIF-Erweiterung des Bildes: " & Filename & " zu lesen. ")
            EXIFValid = False
        Finally
            If fsi IsNot Nothing Then
                fsi.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Matches by property name and keeps scanning, so with several UserComment entries the last
    ''' one wins; returns Nothing when EXIFFile is Nothing or has no such entry.
    ''' </summary>
    Private Function GetUserComment() As ExifLibrary.ExifProperty
        Dim UC As ExifLibrary.ExifProperty = Nothing
        If EXIFFile IsNot Nothing Then
            For Each Prop As ExifLibrary.ExifProperty In EXIFFile.Properties
                If Prop.Name = "UserComment" Then UC = Prop
            Next
        End If
        Return UC
    End Function

    ''' <summary>
    ''' AddEXIFInfo sets EXIFValid from EXIFProperty just before calling here, so the parse runs
    ''' only when a comment property was found or added.
    ''' </summary>
    Private Sub Read()
        If EXIFValid Then
            DecompileXMLNew(EXIFProperty.Value.ToString)
        End If

    End Sub

    ''' <summary>
    ''' With Delete the comment is emptied in the picture and the side file removed; otherwise the
    ''' current properties are compiled into XML and written to both places.
    ''' </summary>
    Public Sub Save(Optional Delete As Boolean = False)

        If EXIFValid Then

            If Delete Then

                'Natürlich wird auf blinde JPEG/PNG anders zugeriffen!
                'Objekt braucht Exists und ob es eine Datei währe und ob Danach wirtersuchen!
                If CanStoreEXIFInformation Then
                    EXIFProperty.Value = ""
                    Dim fsi As New FileStream(Filename, FileMode.Open)
                    If fsi IsNot Nothing Then
                        EXIFFile.Save(fsi)
                        ' EXIFFile.Save rewrites the picture from the start of the stream;
                        ' SetLength at the end position cuts off old bytes that would remain when
                        ' the new content is shorter than the old file.
                        fsi.SetLength(fsi.Position)
                        fsi.Close()
                    End If
                End If

                Try
                    ' Errors while deleting are swallowed, so the Delete branch finishes quietly
                    ' when the side folder or file is absent.
                    System.IO.File.Delete(HiTagFilename)
                Catch ex As Exception

                End Try
            Else
                InfoDate = Format(Now, "Long Date")

                ' The same XML string goes into the EXIF comment and the side file, so both hold
                ' identical content after a save.
                Dim Tag As String = CompileXML()

                'Könnte sein, dass nur der Text empfangen und nicht eingesetzt wird
                'Dann kann EXIFFile auch nicht gespeichert werden!

                If CanStoreEXIFInformation Then
                    EXIFProperty.Value = Tag
                    Dim fsi As New FileStream(Filename, FileMode.Open)
                    If fsi IsNot Nothing Then
                        EXIFFile.Save(fsi)
                        ' Same write-back as in the Delete branch: save from the start, then cut
                        ' the file at the new end.
                        fsi.SetLength(fsi.Position)
                        fsi.Close()
                    End If
                End If

                ' The side file is written only when the application setting
                ' AllowZenviTiaSubFolder is on; with it off, a picture that cannot store EXIF
                ' keeps nothing from this save.
                If My.Settings.AllowZenviTiaSubFolder Then

                    If Not Directory.Exists(HiTagSubFolder) Then
                        ' CreateDirectory also creates the ZenviTia folder if it is missing.
                        ' ZenviTiaSubFolderExist and HiTagSubFolderExist are not updated here.
                        Directory.CreateDirectory(HiTagSubFolder)
                    End If

                    If Directory.Exists(HiTagSubFolder) Then
                        ' CreateText replaces any earlier side file for this picture.
                        Dim sw As StreamWriter = File.CreateText(HiTagFilename)
                        sw.WriteLine(Tag)
                        sw.Flush()
                        sw.Close()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the event date into the EXIF DateTime tag of EXIFFile; the picture file is rewritten
    ''' only when CanStoreEXIFInformation is True, otherwise the change exists only in the in-memory
    ''' EXIFFile.
    ''' </summary>
    Public Sub ApplyDateToEXIF()
        If EXIFFile IsNot Nothing Then
            EXIFFile.Properties.Add(ExifLibrary.ExifTag.DateTime, TagEvent.GetEventDate)
            If CanStoreEXIFInformation Then
                Dim fsi As New FileStream(Filename, FileMode.Open)
                If fsi IsNot Nothing Then
                    EXIFFile.Save(fsi)
                    fsi.SetLength(fsi.Position)
                    fsi.Close()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits each decimal coordinate into degrees, minutes and seconds by truncating toward zero.
    ''' For 48.1375: degrees 48, remainder 0.1375 times 60 is 8.25, so minutes 8, then 0.25 times 60
    ''' gives 15 seconds. A negative value gives negative parts, -12.5 becoming -12, -30 and 0, and
    ''' no reference tag is written here.
    ''' </summary>
    Public Sub ApplyLocationToEXIF()
        If EXIFFile IsNot Nothing Then
            Dim dd As Single = 0
            Dim mm As Single = 0
            Dim ss As Single = 0
            Dim v As Double = TagLocation.Latitude
            dd = CType(Math.Truncate(v), Single)
            Dim rm As Double = (v - dd) * 60
            mm = CType(Math.Truncate(rm), Single)
            ' Only the seconds are rounded, to three decimals; degrees and minutes are truncated.
            ss = CType(Math.Round((rm - mm) * 60, 3), Single)
            Dim ELL As New GPSLatitudeLongitude(ExifTag.GPSLatitude, dd, mm, ss)
            EXIFFile.Properties.Add(ExifLibrary.ExifTag.GPSLatitude, dd, mm, ss)
            v = TagLocation.Longitude
            dd = CType(Math.Truncate(v), Single)
            rm = (v - dd) * 60
            mm = CType(Math.Truncate(rm), Single)
            ss = CType(Math.Round((rm - mm) * 60, 3), Single)
            ELL = New GPSLatitudeLongitude(ExifTag.GPSLongitude, dd, mm, ss)
            EXIFFile.Properties.Add(ExifLibrary.ExifTag.GPSLongitude, dd, mm, ss)
            If CanStoreEXIFInformation Then
                Dim fsi As New FileStream(Filename, FileMode.Open)
                If fsi IsNot Nothing Then
                    EXIFFile.Save(fsi)
                    fsi.SetLength(fsi.Position)
                    fsi.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses tag XML into the properties element by element. A string lacking the root with the
    ''' exact double-quoted namespace declaration is replaced by the XML CompileXMLNew builds from
    ''' the current properties, so an empty or foreign comment re-reads the current values, with
    ''' Username and InfoDate taking the current user and date. Tags written by CompileXMLNew pass
    ''' the test because XmlDocument writes attributes with double quotes although XMLNew uses
    ''' single ones.
    ''' </summary>
    Public Sub DecompileXMLNew(Tag As String)

        DOC = New XmlDocument

        If Not Tag.Contains("<HiTag xmlns=""http://www.hitag-format.example/HiTag"">") Then
            DOC.LoadXml(CompileXMLNew)
        Else
            ' Malformed XML makes LoadXml throw; that exception is not caught in this method and
            ' reaches the caller, for AddEXIFInfo its Catch.
            DOC.LoadXml(Tag)
        End If

        Dim Node As XmlNode = DOC.DocumentElement.FirstChild
        Do
            ' Each element is parsed in its own Try: a missing attribute or a value that does not
            ' convert stops that element only, keeping what was assigned before the failure, and
            ' the loop moves on to the next sibling.
            Try
                Select Case Node.Name
                    ' Note and Info both set Notes; CompileXMLNew writes only Info, so Note is
                    ' read but never written by this class.
                    Case "Note"
                        Notes = UmlauteToANSI(Node.InnerText)
                    Case "Picture"
                        PictureName = UmlauteToANSI(Node.InnerText)
                        WidthO = CType(Node.Attributes.GetNamedItem("Width").InnerText, Integer)
                        HeightO = CType(Node.Attributes.GetNamedItem("Height").InnerText, Integer)
                    ' Both element names are accepted. Show is read with CType, so the -1 or 0
                    ' written by CompileXMLNew becomes True or False.
                    Case "Legend", "Legende"
                        TagLegend = New HiTagLegend
                        TagLegend.ShowLegend = CType(Node.Attributes.GetNamedItem("Show").InnerText, Boolean)
                        TagLegend.LegendLeftFraction = CType(Node.Attributes.GetNamedItem("PercentFromLeft").InnerText, Double) / 100
                        TagLegend.LegendTopFraction = CType(Node.Attributes.GetNamedItem("PercentFromTop").InnerText, Double) / 100
                        TagLegend.LegendfontFamily = Node.Attributes.GetNamedItem("FontFamily").InnerText
                        TagLegend.LegendColor = Node.Attributes.GetNamedItem("FontColor").InnerText
                        TagLegend.LegendRows = CType(Node.Attributes.GetNamedItem("RowCount").InnerText, Integer)
                        TagLegend.LegendFontSizeFraction = CType(Node.Attributes.GetNamedItem("FontSizePercent").InnerText, Double) / 100

                    Case "Event"
                        TagEvent = New HiTagEvent
                        TagEvent.EventName = UmlauteToANSI(Node.InnerText)
                        TagEvent.EventYear = CType(Node.Attributes.GetNamedItem("Year").InnerText, Integer)
                        TagEvent.EventMonth = CType(Node.Attributes.GetNamedItem("Month").InnerText, Integer)
                        TagEvent.EventDay = CType(Node.Attributes.GetNamedItem("Day").InnerText, Integer)

                    Case "Location"
                        TagLocation = New HiTagLocation
                        TagLocation.LocationName = UmlauteToANSI(Node.InnerText)
                        TagLocation.Longitude = CType(Node.Attributes.GetNamedItem("Lon").InnerText, Double)
                        TagLocation.Latitude = CType(Node.Attributes.GetNamedItem("Lat").InnerText, Double)

                    Case "Info"
                        Notes = UmlauteToANSI(Node.InnerText)
                        Username = Node.Attributes.GetNamedItem("User").InnerText
                        InfoDate = Node.Attributes.GetNamedItem("Date").InnerText

                    ' The marker list is replaced before any marker is read; one bad Marker ends
                    ' the For Each through the Catch, so markers after it are lost while those
                    ' before it stay.
                    Case "Markers"
                        Dim MarkerList As New List(Of XmlNode)
                        Markers = New List(Of HiMarker)

                        'ab ZenviTia 2.6.2.2 haben wir eine Markernumerierung und Possition der Schrift

                        If Node.Attributes.GetNamedItem("UseNumbering") IsNot Nothing Then
                            UseNumbering = CType(Node.Attributes.GetNamedItem("UseNumbering").InnerText, Boolean)
                        Else
                            UseNumbering = False
                        End If
                        For Each Level0 As XmlNode In Node.ChildNodes
                            ' Shape and MarkerPosition are the only optional marker attributes,
                            ' defaulting to Circle and bottom; every other attribute read below
                            ' must be present and convertible for the marker to be kept.
                            Dim LocalMarker As New HiMarker
                            LocalMarker.MarkerName = UmlauteToANSI(Level0.InnerText)
                            LocalMarker.TopFraction = CType(Level0.Attributes.GetNamedItem("PercentFromTop").InnerText, Double) / 100
                            LocalMarker.LeftFraction = CType(Level0.Attributes.GetNamedItem("PercentFromLeft").InnerText, Double) / 100
                            LocalMarker.Width = CType(Level0.Attributes.GetNamedItem("RadiusPercent").InnerText, Double) / 100
                            ' RadiusPercent is read and then replaced by MarkerWidthPercent, so
                            ' both must exist; CompileXMLNew writes the same Width into both.
                            LocalMarker.Width = CType(Level0.Attributes.GetNamedItem("MarkerWidthPercent").InnerText, Double) / 100
                            LocalMarker.Height = CType(Level0.Attributes.GetNamedItem("MarkerHeightPercent").InnerText, Double) / 100
                            LocalMarker.DrawWidth = CType(Level0.Attributes.GetNamedItem("DrawWidth").InnerText, Integer)
                            LocalMarker.FillMode = Level0.Attributes.GetNamedItem("FillMode").InnerText

                            'Hier Codeanpassung
                            LocalMarker.MarkerPosition = If(Level0.Attributes.GetNamedItem("MarkerPosition") IsNot Nothing,
                                                    Level0.Attributes.GetNamedItem("MarkerPosition").InnerText, "bottom")

                            LocalMarker.FontSizePoints = CType(Level0.Attributes.GetNamedItem("FontSizePoints").InnerText, Double)
                            LocalMarker.FontFamily = Level0.Attributes.GetNamedItem("FontFamily").InnerText

                            'Ellipse
                            If Level0.Attributes.GetNamedItem("Shape") IsNot Nothing Then
                                LocalMarker.Shape = Level0.Attributes.GetNamedItem("Shape").InnerText
                            Else
                                LocalMarker.Shape = "Circle"
                            End If

                            LocalMarker.Colorname = Level0.Attributes.GetNamedItem("Color").InnerText
                            ' The color is looked up by name with Color.FromName, and Colorname
                            ' keeps the text so that CompileXMLNew writes it back unchanged.
                            LocalMarker.Color = Drawing.Color.FromName(LocalMarker.Colorname)
                            ' A DrawWidth of zero or less drops the marker.
                            If LocalMarker.DrawWidth > 0 Then Markers.Add(LocalMarker)
                        Next
                End Select

            Catch ex As Exception

            End Try

            ' NextSibling lies outside the Try, so it runs after a failed element too.
            Node = Node.NextSibling
        Loop While Node IsNot Nothing

    End Sub

    Public Sub DecompileXML(Tag As String)
        DecompileXMLNew(Tag)
    End Sub

    ''' <summary>
    ''' Builds the tag from an empty HiTag root by appending Picture, Event, Location, Info, Legend
    ''' and Markers in that order. Every element is created in the root's namespace, so none gets
    ''' its own empty xmlns declaration, while attributes carry no namespace. Numbers go out through
    ''' ToString in the current culture, matching the CType conversions that read them back.
    ''' </summary>
    Public Function CompileXMLNew() As String

        DOC = New XmlDocument

        Dim Attribute As XmlNode = Nothing
        DOC.LoadXml(XMLNew)
        Dim RootNode As XmlNode = DOC.DocumentElement

        Dim PictureNode As XmlNode = Nothing

        PictureNode = DOC.CreateElement("Picture", RootNode.NamespaceURI)
        ' UmlauteToASCII turns "ä" into the text "&auml;", and XmlDocument escapes the ampersand
        ' when writing. On reading, InnerText returns "&auml;" again, and UmlauteToANSI restores
        ' "ä".
        PictureNode.InnerText = UmlauteToASCII(PictureName)
        Attribute = DOC.CreateNode("attribute", "Width", Nothing)
        Attribute.InnerText = WidthO.ToString
        PictureNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Height", Nothing)
        Attribute.InnerText = HeightO.ToString
        PictureNode.Attributes.Append(CType(Attribute, XmlAttribute))
        RootNode.AppendChild(PictureNode)

        Dim Level1 As XmlNode = Nothing
        Level1 = DOC.CreateElement("Event", RootNode.NamespaceURI)
        Level1.InnerText = UmlauteToASCII(TagEvent.EventName)
        Attribute = DOC.CreateNode("attribute", "Year", Nothing)
        Attribute.InnerText = TagEvent.EventYear.ToString
        Level1.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Month", Nothing)
        Attribute.InnerText = TagEvent.EventMonth.ToString
        Level1.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Day", Nothing)
        Attribute.InnerText = TagEvent.EventDay.ToString
        Level1.Attributes.Append(CType(Attribute, XmlAttribute))
        RootNode.AppendChild(Level1)

        Dim Level2 As XmlNode = Nothing
        Level2 = DOC.CreateElement("Location", RootNode.NamespaceURI)
        Level2.InnerText = UmlauteToASCII(TagLocation.LocationName)
        Attribute = DOC.CreateNode("attribute", "Lat", Nothing)
        Attribute.InnerText = TagLocation.Latitude.ToString
        Level2.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Lon", Nothing)
        Attribute.InnerText = TagLocation.Longitude.ToString
        Level2.Attributes.Append(CType(Attribute, XmlAttribute))
        RootNode.AppendChild(Level2)

        Dim InfoNode As XmlNode = Nothing
        InfoNode = DOC.CreateElement("Info", RootNode.NamespaceURI)
        InfoNode.InnerText = UmlauteToASCII(Notes)
        Attribute = DOC.CreateNode("attribute", "User", Nothing)
        ' The Info element takes the current user name from Environment.UserName and today's date,
        ' not Username or InfoDate, so these two properties do not make a round trip.
        Attribute.InnerText = Environment.UserName
        InfoNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Date", Nothing)
        Attribute.InnerText = Format(Now, "dd.MM.yyyy")
        InfoNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "Generator", Nothing)
        Attribute.InnerText = "ZenviTia"
        InfoNode.Attributes.Append(CType(Attribute, XmlAttribute))
        RootNode.AppendChild(InfoNode)

        Dim LegendNode As XmlNode = Nothing
        LegendNode = DOC.CreateElement("Legend", RootNode.NamespaceURI)
        Attribute = DOC.CreateNode("attribute", "Show", "")
        Attribute.InnerText = CType(TagLegend.ShowLegend, Integer).ToString
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "PercentFromTop", "")
        Attribute.InnerText = (TagLegend.LegendTopFraction * 100).ToString
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "PercentFromLeft", "")
        Attribute.InnerText = (TagLegend.LegendLeftFraction * 100).ToString
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "RowCount", "")
        Attribute.InnerText = TagLegend.LegendRows.ToString
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))

        Attribute = DOC.CreateNode("attribute", "FontFamily", "")
        Attribute.InnerText = TagLegend.LegendfontFamily
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "FontColor", "")
        Attribute.InnerText = TagLegend.LegendColor
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        Attribute = DOC.CreateNode("attribute", "FontSizePercent", "")
        Attribute.InnerText = (TagLegend.LegendFontSizeFraction * 100).ToString
        LegendNode.Attributes.Append(CType(Attribute, XmlAttribute))
        RootNode.AppendChild(LegendNode)

        Dim MarkerNode As XmlNode = Nothing
        MarkerNode = DOC.CreateNode("element", "Markers", "")
        MarkerNode = DOC.CreateElement("Markers", RootNode.NamespaceURI)
        Attribute = DOC.CreateNode("attribute", "UseNumbering", Nothing)
        Attribute.InnerText = CType(UseNumbering, Integer).ToString
        MarkerNode.Attributes.Append(CType(Attribute, XmlAttribute))

        For Each Marker As HiMarker In Markers
            Dim Level0 As XmlNode = DOC.CreateNode("element", "Marker", "")
            Level0 = DOC.CreateElement("Marker", RootNode.NamespaceURI)
            Level0.InnerText = UmlauteToASCII(Marker.MarkerName)
            Attribute = DOC.CreateNode("attribute", "PercentFromTop", "")
            Attribute.InnerText = (Marker.TopFraction * 100).ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "PercentFromLeft", "")
            Attribute.InnerText = (Marker.LeftFraction * 100).ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "RadiusPercent", "")    'Für den Kreis
            Attribute.InnerText = (Marker.Width * 100).ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "MarkerWidthPercent", "")    'Für den Kreis
            Attribute.InnerText = (Marker.Width * 100).ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "MarkerHeightPercent", "")    'Für den Kreis
            Attribute.InnerText = (Marker.Height * 100).ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "DrawWidth", "")
            Attribute.InnerText = Marker.DrawWidth.ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))

            'Hier Codeanpassung
            Attribute = DOC.CreateNode("attribute", "Shape", "")
            Attribute.InnerText = Marker.Shape
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))

            Attribute = DOC.CreateNode("attribute", "Color", "")
            Attribute.InnerText = Marker.Colorname
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "FillMode", "")
            Attribute.InnerText = Marker.FillMode
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))
            Attribute = DOC.CreateNode("attribute", "MarkerPosition", "")
            Attribute.InnerText = Marker.MarkerPosition
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))

            Attribute = DOC.CreateNode("attribute", "FontSizePoints", "")
            Attribute.InnerText = Marker.FontSizePoints.ToString
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))

            Attribute = DOC.CreateNode("attribute", "FontFamily", "")
            Attribute.InnerText = Marker.FontFamily
            Level0.Attributes.Append(CType(Attribute, XmlAttribute))

            MarkerNode.AppendChild(Level0)
        Next
        RootNode.AppendChild(MarkerNode)

        Return DOC.OuterXml

    End Function

    Public Function CompileXML() As String
        Return CompileXMLNew()
    End Function

    ''' <summary>
    ''' Replaces the seven German special letters with entity-style text; start position 1 searches
    ''' the whole string and every occurrence is replaced. The Replace function returns Nothing for
    ''' an empty input, so an empty name yields Nothing here.
    ''' </summary>
    Private Function UmlauteToASCII(s As String) As String
        Dim UpperAe As String = "&Auml;" : Dim LowerAe As String = "&auml;"
        Dim UpperOe As String = "&Ouml;" : Dim LowerOe As String = "&ouml;"
        Dim UpperUe As String = "&Uuml;" : Dim LowerUe As String = "&uuml;"
        Dim ss As String = "&szlig;"
        s = Replace(s, "Ü", UpperUe, 1)
        s = Replace(s, "ü", LowerUe, 1)
        s = Replace(s, "Ä", UpperAe, 1)
        s = Replace(s, "ä", LowerAe, 1)
        s = Replace(s, "Ö", UpperOe, 1)
        s = Replace(s, "ö", LowerOe, 1)
        s = Replace(s, "ß", ss, 1)
        Return s
    End Function

    ''' <summary>
    ''' Reverses UmlauteToASCII; the final If turns the Nothing that Replace gives for empty text
    ''' into an empty string, so callers get a String in every case.
    ''' </summary>
    Private Function UmlauteToANSI(s As String) As String
        Dim UpperAe As String = "&Auml;" : Dim LowerAe As String = "&auml;"
        Dim UpperOe As String = "&Ouml;" : Dim LowerOe As String = "&ouml;"
        Dim UpperUe As String = "&Uuml;" : Dim LowerUe As String = "&uuml;"
        Dim ss As String = "&szlig;"
        s = Replace(s, UpperUe, "Ü", 1)
        s = Replace(s, LowerUe, "ü", 1)
        s = Replace(s, UpperAe, "Ä", 1)
        s = Replace(s, LowerAe, "ä", 1)
        s = Replace(s, UpperOe, "Ö", 1)
        s = Replace(s, LowerOe, "ö", 1)
        s = Replace(s, ss, "ß", 1)
        Return If(s, "")
    End Function


    Private Function XML() As String

        XML = "<?xml version='1.0' encoding='utf-8' ?>" &
              "<HiTag xmlns='http://www.hitag-format.example/HiTag'>" &
              "<Picture Name='' Width='0' Height='0'> </Picture>" &
              "<Event Name='' Year='0' Month='0' Day='0'></Event>" &
              "<Location Name='' Lon='0' Lat='0'></Location>" &
              "<Info Remark='' User='' Date=''></Info>" &
              "<Markers UseNumbering='0'>" &
              "<Marker Name='' PercentFromTop='50' PercentFromLeft='50' RadiusPercent='5' MarkerWidthPercent='5' MarkerHeightPercent='5' DrawWidth='0' Shape='Circle' Color='Blau' FillMode='0' MarkerPosition='bottom' FontSizePoints='10' FontFamily='Arial'>" &
              "</Marker>" &
              "</Markers>" &
              "</HiTag>"
    End Function

    Private Function XMLNew() As String

        Return "<?xml version='1.0' encoding='utf-8' ?>" & "<HiTag xmlns='http://www.hitag-format.example/HiTag'>" & "</HiTag>"

    End Function

#End Region

#Region "BMP"

    Public ReadOnly Property BMP As Drawing.Bitmap
        Get
            Dim FileStrom As System.IO.FileStream = Nothing
            'ein neues öffnete eine zweite instanz zu dem Bild.
            'Solange das Objekt besteht, kann das Programm nicht auf das File zugreifen.
            'Deshalb wird bei jedem Anfordenr eine Kopie zurück gegeben.
            'Mit Dispose merden die Bilder aus dem Speicher gelöscht. Oder bei to return zurück gegeben.
            'So bleibt nur erhalten, was wir noch brauchen!
            Try
                FileStrom = New FileStream(Filename, FileMode.Open)
                ' The image is cloned before the stream closes because an Image from FromStream
                ' needs its stream open for its whole lifetime.
                Dim BM As Bitmap = CType(Image.FromStream(FileStrom).Clone, Bitmap)
                FileStrom.Close()
                Return New Bitmap(BM)
            Catch ex As Exception
                If FileStrom IsNot Nothing Then FileStrom.Close()
                MsgBox("Die Datei: " & Filename & " scheint kein Bild zu seien. Es lässt sich nicht laden. " &
                       "Bitte prüfen Sie die Datei.", MsgBoxStyle.Information)
                ' Failure is signalled only by the message; callers get a blank 100 by 100 bitmap
                ' and no exception.
                Return New Bitmap(100, 100)
            End Try
        End Get

    End Property

#End Region

#Region "IPTC"

    Public Sub SaveToIPTC()

        Dim img As JpegBitmapDecoder = Nothing
        Dim fsRead As New FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read, FileShare.ReadWrite)
        img = New JpegBitmapDecoder(fsRead, BitmapCreateOptions.None, BitmapCacheOption.None)


    End Sub

    ''' <summary>
    ''' Decodes the first JPEG frame, copies its metadata with new Caption and Special Instructions
    ''' values, encodes a new JPEG into memory and writes it back over the file, then returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetIPTC(Filename As String) As String

        'JE TAG MUSS EIN KEYWORD VORHANDEN SEIN
        Dim Keywords As List(Of String) = New List(Of String)
        Keywords.Add("1. Key")

        Dim fsRead As FileStream = New FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read, FileShare.ReadWrite)
        Dim decoder As JpegBitmapDecoder = New JpegBitmapDecoder(fsRead, BitmapCreateOptions.None, BitmapCacheOption.None)

        Dim metadata As BitmapMetadata = TryCast(decoder.Frames(0).Metadata, BitmapMetadata)

        If metadata IsNot Nothing Then
            If metadata.Keywords IsNot Nothing Then
                Dim elements = metadata.Keywords
                Dim s As String = elements.Aggregate(Function(old, val) Convert.ToString(old) & "; " & Convert.ToString(val))
            End If
        End If

        Dim Caption As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/Caption")
        Dim Documenttitel As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/Documenttitel")
        Dim Copyright As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/Copyright Notice")
        Dim By_line As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/By-line")
        Dim Headline As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/Headline")
        Dim SpecialInstructions As String = metadata.GetQuery("/app13/irb/8bimiptc/iptc/Special Instructions")

        Dim frame1 As BitmapFrame = decoder.Frames(0)
        ' Metadata taken from a decoder is frozen, so it is cloned to get a copy SetQuery may
        ' change.
        Dim wOMetadata As BitmapMetadata = CType(frame1.Metadata.Clone, BitmapMetadata)

        ' you can add multiple other keys here
        wOMetadata.SetQuery("/app13/irb/8bimiptc/iptc/Caption", "My test picture1.")
        wOMetadata.SetQuery("/app13/irb/8bimiptc/iptc/Special Instructions", wOMetadata.Comment)

        Dim Outputstream As New MemoryStream
        Dim encoder1 As BitmapEncoder
        encoder1 = New JpegBitmapEncoder
        encoder1.Frames.Add(BitmapFrame.Create(frame1, frame1.Thumbnail, wOMetadata, frame1.ColorContexts))
        encoder1.Save(Outputstream)

        ' The read stream is closed only after encoding, because BitmapCacheOption.None makes the
        ' decoder pull pixel data from it on demand.
        fsRead.Close()

        Dim WriteBackStream As New FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Write, FileShare.ReadWrite)
        Outputstream.Seek(0, SeekOrigin.Begin)
        Dim buffer(CInt(Outputstream.Length)) As Byte
        Outputstream.Read(buffer, 0, CInt(Outputstream.Length))
        WriteBackStream.Write(buffer, 0, buffer.Length)
        ' SetLength cuts the file at the written length so no bytes of the old, possibly longer,
        ' picture remain.
        WriteBackStream.SetLength(WriteBackStream.Position)
        WriteBackStream.Close()
        Outputstream.Close()

        Return Nothing

    End Function

#End Region

#Region "UtilityStuff"

    ''' <summary>
    ''' Pretty-prints XML with six-space indentation. An empty string, or Nothing, which the VB
    ''' comparison treats as equal to "", returns an empty string; text that is not well-formed
    ''' makes LoadXml throw an XmlException to the caller.
    ''' </summary>
    Public Shared Function FormatAsXML(Text As String) As String
        Dim Formattedstring As String = ""
        If Text <> "" Then
            Dim xmlDocument As XmlDocument = New XmlDocument()
            xmlDocument.LoadXml(Text)

            Using stringWriter As StringWriter = New StringWriter()

                Using xmlTextWriter As XmlTextWriter = New XmlTextWriter(stringWriter)
                    xmlTextWriter.Formatting = System.Xml.Formatting.Indented
                    xmlTextWriter.Indentation = 6
                    xmlDocument.WriteTo(xmlTextWriter)
                    xmlTextWriter.Flush()
                End Using

                Formattedstring = stringWriter.ToString()
            End Using
        End If
        Return Formattedstring
    End Function

#End Region

#Region "ToString-evtl. weg"

    ''' <summary>
    ''' Declared Shadows, not Overrides, so it runs only through a HiTag-typed reference; code
    ''' holding the object as Object, such as a list control, gets the base ToString instead.
    ''' </summary>
    Public Shadows Function ToString() As String

        Return Filename

    End Function

#End Region

End Class
