' Plain data types describe a web picture, its authors and its links. A WebPicture holds names in
' two languages, a location, a theme and three Link slots. It derives its sized file paths from
' the folders of its PictureBook, so ParentPictureBook must be set before AddFilenames is called.
' Authors builds a lookup from each Autor value to its Author record.
Imports Elribex.Foundation.Basics

Public Class WebPicture
    Public Property SafeIndex As Integer = 0
    Public Property FilenameInAll As String = ""
    Public Property FilenameIn1920 As String = ""
    Public Property FilenameIn1024 As String = ""
    Public Property FilenameIn0512 As String = ""
    Public Property PictureName As String = ""
    Public Property NameDE As String = ""
    Public Property NameEN As String = ""
    Public Property Ortsteil As Ortsteil = Ortsteil.alle
    Public Property PictureTheme As Thema = Thema.allgemein
    ''' <summary>
    ''' Each new instance is stamped with the moment it was created unless this value is
    ''' overwritten.
    ''' </summary>
    Public Property Datum As Date = Now
    Public Property Lat As Single = 50.83
    Public Property Lon As Single = 6.18
    Public Property Links As List(Of Link) = New List(Of Link)
    Public Property Autor As Autor = Autor.unbekannt
    Public Property ParentPictureBook As PictureBook = Nothing
    Public Property CanBeExported As Boolean = True
    Public Property OldFileName As String = ""

    ''' <summary>
    ''' Every picture starts with three empty Link entries, so Links(0) to Links(2) can be used at
    ''' once.
    ''' </summary>
    Public Sub New()
        For a As Integer = 0 To 2
            Links.Add(New Link)
        Next

    End Sub

    ''' <summary>
    ''' Only DE picks NameDE; any other value, including all, falls back to NameEN.
    ''' </summary>
    Public Overloads Function GetName(ByVal Lan As Language) As String
        If Lan = Language.DE Then
            Return NameDE
        Else
            Return NameEN
        End If
    End Function

    ''' <summary>
    ''' The three sized paths come from the base name of FilenameInAll. For example, Tor.png with a
    ''' 0512 folder F gives F\Tor_0512.jpg, so the original extension is always replaced by .jpg.
    ''' Without ParentPictureBook the call throws a NullReferenceException.
    ''' </summary>
    Public Sub AddFilenames()
        Dim LFN As String = System.IO.Path.GetFileNameWithoutExtension(FilenameInAll)
        FilenameIn0512 = System.IO.Path.Combine(ParentPictureBook.PictureFolder0512, LFN & "_0512.jpg")
        FilenameIn1024 = System.IO.Path.Combine(ParentPictureBook.PictureFolder1024, LFN & "_1024.jpg")
        FilenameIn1920 = System.IO.Path.Combine(ParentPictureBook.PictureFolder1920, LFN & "_1920.jpg")
    End Sub

    ''' <summary>
    ''' Links and ParentPictureBook end up as the same objects as in the source, so editing a link
    ''' in the copy also changes the original. The three entries that the constructor adds are
    ''' replaced.
    ''' </summary>
    Public Function Clone() As WebPicture
            Return New WebPicture With {
            .SafeIndex = Me.SafeIndex,
            .FilenameInAll = Me.FilenameInAll,
            .FilenameIn1920 = Me.FilenameIn1920,
            .FilenameIn1024 = Me.FilenameIn1024,
            .FilenameIn0512 = Me.FilenameIn0512,
            .PictureName = Me.PictureName,
            .NameDE = Me.NameDE,
            .NameEN = Me.NameEN,
            .Ortsteil = Me.Ortsteil,
            .PictureTheme = Me.PictureTheme,
            .Datum = Me.Datum,
            .Lat = Me.Lat,
            .Lon = Me.Lon,
            .Links = Me.Links,
            .Autor = Me.Autor,
            .ParentPictureBook = Me.ParentPictureBook,
             .CanBeExported = Me.CanBeExported,
             .OldFileName = Me.OldFileName
            }
    End Function

End Class

Public Class Authors
    ''' <summary>
    ''' Add throws on a duplicate key, so each Autor value may be added only once.
    ''' </summary>
    Public Property AuthorBook As Dictionary(Of Autor, Author)
    Public Sub New()
        AuthorBook = New Dictionary(Of Autor, Author)

        Dim a As Author = Nothing

        a = New Author
        a.Autor = webMapPicture.Autor.RalneLia
        a.Vorname = "Hans-Peter"
        a.Name = "Muster"
        a.Link = ""
        AuthorBook.Add(a.Autor, a)

        a = New Author
        a.Autor = webMapPicture.Autor.GarveNor
        a.Vorname = "Anna"
        a.Name = "Beispiel"
        a.Link = ""
        AuthorBook.Add(a.Autor, a)
    End Sub
End Class

Public Class Author
    Public Property Autor As Autor = Autor.unbekannt
    Public Property Name As String
    Public Property Vorname As String
    Public Property Link As String
    Public Property JOOMLA_LinkID
End Class

Public Class Link
    Public Property Language As Language = Language.all
    Public Property JOOMLAID As Integer = 0
    Public Property TextDE As String = ""
    Public Property TextEN As String = ""
    Public Property LinkType As LinkType = LinkType.external
End Class
