' Builds text snippets for a web map from a PictureBook: icon style definitions, one map pin per
' picture, one popup per picture, and one HTML directory entry per picture. Every export method
' builds its text in a StringBuilder, puts a copy on the clipboard, writes it to a dated .txt file
' under the ExcelFolder setting and returns it. Pins and popups share the picture's SafeIndex as
' their id. Both select pictures with CanBeExported and IsInFilter, so a pin's #pop reference
' finds its popup. Export_Pop and Export_Dic first call CompileFilenames, which fills shared
' fields with the image paths they then read.
Imports System.IO
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Supplies
Public Class Exporter
    Private Album As PictureBook

    ''' <summary>
    ''' Relative web folders for each image size; CompileFilenames joins them with the picture's
    ''' base file name.
    ''' </summary>
    Private Shared FolderOnWeb1920 As String  = "images/foto/all/1920/"
    Private Shared FolderOnWeb1024 As String  = "images/foto/all/1024/"
    Private Shared FolderOnWeb0512 As String  = "images/foto/all/0512/"
    ''' <summary>
    ''' Quote wraps each compiled path in single quotes so the path can be pasted directly as an
    ''' HTML attribute value.
    ''' </summary>
    Private Shared Quote As String = "'"
    Private Shared br As String = "<br />"
    Private Shared c As String = "'"
    ''' <summary>
    ''' Shared scratch fields that CompileFilenames overwrites for each picture; they hold only the
    ''' values of the last picture compiled.
    ''' </summary>
    Private Shared f As String = ""
    Private Shared f1920HttP As String = ""
    Private Shared f1920 As String = ""
    Private Shared f1024 As String = ""
    Private Shared f0512 As String = ""

    Public Sub New(Album As PictureBook) 'Constructor-Procedure
    End Sub

    Public Shared Function Export_IMG(PictureBook As PictureBook) As String
        ' There is one file per day, and a second export on the same day overwrites it, since
        ' File.Create truncates an existing file.
        Dim f As String = My.Settings.ExcelFolder & Format(Now, "yyyyMMdd") & " Fotos IMGs.txt"
        Dim sb As New System.Text.StringBuilder
        Dim s As String

        s = ""
        ' Nine icon styles, one per theme letter. Export_Pin names them as #img plus the theme
        ' token, so a token needs a matching entry here to get an icon.
        s &= "#imgH{'images/mappin/mappin_historisch.png',(16x16),'images/mappin/mappin_historisch.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgG{'images/mappin/mappin_gebaeude.png',(16x16),'images/mappin/mappin_gebaeude.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgN{'images/mappin/mappin_natur.png',(16x16),'images/mappin/mappin_natur.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgD{'images/mappin/mappin_denkmal.png',(16x16),'images/mappin/mappin_denkmal.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgL{'images/mappin/mappin_landschaft.png',(16x16),'images/mappin/mappin_landschaft.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgK{'images/mappin/mappin_kirche.png',(16x16),'images/mappin/mappin_kirche.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgS{'images/mappin/mappin_stadt.png',(16x16),'images/mappin/mappin_stadt.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgE{'images/mappin/mappin_limit.png',(16x16),'images/mappin/mappin_limit.png',(16x16),(8x8),(0x0)};" & vbCrLf
        s &= "#imgA{'images/mappin/mappin_luftaufnahme.png',(16x16),'images/mappin/mappin_luftaufnahme.png',(16x16),(8x8),(0x0)};"

        sb.AppendLine(s)
        ' Ein String mit Hochkommata? Dann tausche die gegen doppelte Anführungszeichen
        Dim st As String = Replace(sb.ToString, "'", """")
        ' Clipboard calls need an STA thread, such as a Windows Forms UI thread.
        Clipboard.Clear()
        Clipboard.SetText(st)

        Dim fs As FileStream = File.Create(f)
        ' Add text to the file.
        Dim sw As StreamWriter = New StreamWriter(fs)
        sw.Write(sb.ToString)
        ' Flush pushes the writer's buffered text into the stream; closing fs alone would leave
        ' that text in the writer.
        sw.Flush()
        fs.Close()
        Return sb.ToString

    End Function

    Public Shared Function Export_Pin(PictureBook As PictureBook) As String
        Dim f As String = My.Settings.ExcelFolder & Format(Now, "yyyyMMdd") & " Fotos Pins.txt"
        Dim sb As New System.Text.StringBuilder
        Dim s As String

        s = ""
        For Each pic In PictureBook.Pictures.Values
            ' SafeIndex becomes the pin id and, through #pop, also names the popup written by
            ' Export_Pop for the same picture.
            Dim Bildnr As Integer = pic.SafeIndex ' Falls die Bildnr vergeben ist, soll sie dem Pho-Namen hinzugefügt werden
            Dim PinNr = Trim(Bildnr.ToString)


            ' Example: a picture with SafeIndex 42, Lat 51,5, Lon 7,25 and theme token H yields
            ' #pin42{(51.5,7.25),#imgH,{#pop42,click}};.
            If pic.CanBeExported AndAlso PictureBook.IsInFilter(pic) Then
                s = "#pin"
                s &= PinNr
                s &= "{("
                ' Lat and Lon are formatted with the current culture, so a decimal comma is turned
                ' into a dot and the comma between the two values stays unambiguous.
                s &= Replace(pic.Lat.ToString, ",", ".")
                s &= ","
                s &= Replace(pic.Lon.ToString, ",", ".")
                s &= ")," ' Koordinaten ,
                s &= "#img"
                ' Token u is drawn with the S icon style; every other token is appended as is.
                Select Case CType(pic.PictureTheme, ThemaToken).ToString ' Eine Suchmaske mit  Themen paßt nicht zum Pin-Theme
                    Case "u"
                        s &= "S"
                    Case Else
                        s &= CType(pic.PictureTheme, ThemaToken).ToString ' Das Theme
                End Select

                s &= ",{#pop" & PinNr
                s &= ",click}};" ' das Verhalten

                sb.AppendLine(s)
            End If

        Next
        Dim st As String = sb.ToString
        Clipboard.Clear()
        Clipboard.SetText(st)
        Dim fs As FileStream = File.Create(f)
        ' Add text to the file.
        Dim sw As StreamWriter = New StreamWriter(fs)
        sw.Write(sb.ToString)
        sw.Flush()
        fs.Close()
        Return sb.ToString

    End Function

    Public Shared Function Export_Pop(PictureBook As PictureBook, z As Language) As String
        Dim f As String = "DE"
        ' Any language other than EN, including all, gets the DE suffix.
        If z = Language.EN Then f = "EN"
        f = My.Settings.ExcelFolder & Format(Now, "yyyyMMdd") & " Fotos Verzeichnis " & f & ".txt"

        Dim sb As New System.Text.StringBuilder
        Dim s As String

        For Each pic In PictureBook.Pictures.Values
            Dim BildNR As Integer = pic.SafeIndex ' Falls die Bildnr vergeben ist, soll sie dem Pho-Namen hinzugefügt werden
            If pic.CanBeExported AndAlso PictureBook.IsInFilter(pic) Then
                ' Wir füllen die Filenamen
                CompileFilenames(pic)

                s = "#pop"
                s &= Trim(BildNR.ToString)
                s &= "{" & "<div>"
                ' The link opens the absolute 1920 image in a new window; the thumbnail shown
                ' inside it is the 0512 image.
                s &= pic.GetName(z) & "<a href= " & f1920HttP & " target='_blank' "
                s &= "><img src=" & f0512 & " "
                s &= "/></a></div>};"
                ' Ein String mit Hochkommata? Dann tausche die gegen doppelte Anführungszeichen
                s = Replace(s, "'", """")
                sb.AppendLine(s)
                ' The trailing space lands at the start of the next entry's line.
                sb.Append(" ")

            End If

        Next
        Dim st As String = sb.ToString
        Clipboard.Clear()
        Clipboard.SetText(st)
        Dim fs As FileStream = File.Create(f)
        ' Add text to the file.
        Dim sw As StreamWriter = New StreamWriter(fs)
        sw.Write(sb.ToString)
        sw.Flush()
        fs.Close()
        Return sb.ToString

    End Function

    Public Shared Function Export_Dic(PictureBook As PictureBook, z As Language) As String
        Dim f As String = "DE"
        If z = Language.EN Then f = "EN"
        f = My.Settings.ExcelFolder & Format(Now, "yyyyMMdd") & " Fotos Verzeichnis " & f & ".txt"

        Dim sb As New System.Text.StringBuilder
        Dim c As String = "'"
        Dim br As String = "<br />"

        For Each pic In PictureBook.Pictures.Values
            Dim BildNR As Integer = pic.SafeIndex ' Falls die Bildnr vergeben ist, soll sie dem Pho-Namen hinzugefügt werden

            If pic.CanBeExported AndAlso PictureBook.IsInFilter(pic) Then
                ' Wir füllen die Filenamen
                CompileFilenames(pic)

                ' Each picture becomes one rounded box: a thumbnail floated left that links to the
                ' 1920 image, then name, category and district, map links, date and author, a
                ' licence badge and an optional line of weblinks.
                Dim s As String = "<div class='img-rounded' style='margin-bottom: 10px; margin-top: 0px; padding: 10px; background-color: #f0f0f0; min-height: 200px;'>"
                sb.AppendLine(s)
                Dim t As String = "'Klicken, um Bild in einem eigenen Fenster anzuzeigen'"
                If z = Language.EN Then t = "'Click to show the picture in a new window'"
                s = "<a title=" & t & " href = " & f1920 & " target='_blank' rel='noopener noreferrer'>"

                s &= " <img src =" & f0512 & " alt="
                If z = Language.EN Then
                    s &= c & pic.NameEN & c
                Else
                    s &= c & pic.NameDE & c
                End If

                s &= " width='256' class='img-rounded' style='float: left; margin-right: 10px; margin-top: 10px;' /></a>"
                sb.AppendLine(s)
                If z = Language.EN Then
                    s = "<p>" & pic.NameEN & "</p>"
                    ' English uses the ThemaEN enum name for the same theme value; German uses the
                    ' theme's own enum name.
                    s &= "<p>Category: " & CType(pic.PictureTheme, ThemaEN).ToString & br
                    s &= "District: " & EnumWrapper.GetNameOfValue(GetType(Ortsteil), CInt(pic.Ortsteil), True, False) & br
                Else
                    s = "<p>" & pic.NameDE & "</p>"
                    s &= "<p>Kategorie: " & pic.PictureTheme.ToString & br
                    s &= "Ortsteil: " & EnumWrapper.GetNameOfValue(GetType(Ortsteil), CInt(pic.Ortsteil), True, False) & br
                End If
                sb.AppendLine(s)
                Dim txt As String = "'Zeige Aufnahmeort in Karte'"
                If z = Language.EN Then txt = "'Show location in map'"

                ' The coordinates go into the map URL with dots, as in Export_Pin, and & is
                ' written as &amp; because the URL sits inside an HTML attribute.
                s = "<a href ='http://www.openstreetmap.org/?mlat=" & Replace(pic.Lat.ToString, ",", ".") & "&amp;mlon=" & Replace(pic.Lon.ToString, ",", ".") & "&amp;zoom=18' target='_blank' rel='noopener noreferrer' title=" & txt & ">"
                s = If(s, "")
                sb.AppendLine(s)

                s = "<img src ='images/mappin/mappin_pin.png' alt='pin' width='20' style='margin-right: 10px; line-height: 40px; vertical-align: middle;' /></a>"
                sb.AppendLine(s)
                ' The visible coordinates keep the current culture's separator and show longitude
                ' first. The anchor opened at the end of this text is closed at the start of the
                ' next line.
                sb.Append(pic.Lon.ToString & "° O " & pic.Lat.ToString & "° N" & "<a href ='http://www.openstreetmap.org/?mlat=" _
                    & Replace(pic.Lat.ToString, ",", ".") & "&amp;mlon=" & Replace(pic.Lon.ToString, ",", ".") & "&amp;zoom=18' target='_blank' rel='noopener noreferrer' title=" & txt & ">")
                ' Autor is used twice. Its number, formatted with #, becomes the contact id, and
                ' zero gives an empty id. Its AutorShort enum name becomes the link text.
                s = br & "</a>" & Format(pic.Datum, "dd.MM.yyyy") & ",&nbsp;" & "<a href='index.php?option=com_contact&amp;view=contact&amp;id=" & Format(CType(pic.Autor, Integer), "#") & "&amp;catid=14'>" & CType(pic.Autor, AutorShort).ToString & "</a>"
                sb.AppendLine(s)
                If z = Language.EN Then
                    s = "<a href ='http://creativecommons.org/licenses/by/4.0/' target='_blank' rel='license noopener noreferrer' title='License'>"
                Else
                    s = "<a href ='http://creativecommons.org/licenses/by/4.0/' target='_blank' rel='license noopener noreferrer' title='Lizenz'>"
                End If
                sb.AppendLine(s)
                If z = Language.EN Then
                    s = "<img src ='https://i.creativecommons.org/l/by/4.0/80x15.png' alt='Creative Commons License' style='margin-left: 10px; border-width: 0;' /></a></p>"
                Else
                    s = "<img src ='https://i.creativecommons.org/l/by/4.0/80x15.png' alt='Creative Commons Lizenzvertrag' style='margin-left: 10px; border-width: 0;' /></a></p>"
                End If

                sb.AppendLine(s)

                ' Tracks whether a <p> has been opened, so all qualifying links share one
                ' paragraph and the paragraph is closed only if it was opened.
                Dim MultiLinkLine As Boolean = False
                s = ""
                For Each lkk As Link In pic.Links
                    ' Only weblinks of this type with a positive id are written; all others are
                    ' skipped.
                    If lkk.LinkType = [Shared].LinkTypeEnum.JoomlaWeblink AndAlso lkk.JOOMLAID > 0 Then 'Joomla Webseite
                        If MultiLinkLine = False Then
                            s = "<p>"
                            MultiLinkLine = True
                        End If
                        Dim LKtxt As String = ""
                        ' Language all falls back to the German link text.
                        If z = Language.all Or z = Language.DE Then
                            LKtxt = lkk.TextDE
                        Else
                            LKtxt = lkk.TextEN
                        End If
                        s &= "<a href='index.php?option=com_weblinks&amp;view=weblink&amp;id="
                        s &= Trim(lkk.JOOMLAID.ToString)
                        s &= ":"
                        s &= LKtxt
                        s &= "&amp;task=weblink.go"
                        s &= "' target='_blank' rel='noopener noreferrer' title='"
                        s &= LKtxt
                        s &= "'>"
                        s &= "<img src='images/mappin/ext_link.png'/></a>"
                        s &= "&nbsp;"
                    End If
                Next
                If MultiLinkLine Then
                    s &= "</p>"
                End If
                ' With no qualifying links s is still empty, so only an empty line is written.
                sb.AppendLine(s)
                s = "</div>"
                sb.AppendLine(s)
                sb.AppendLine(" ")

            End If

        Next
        ' Ein String mit Hochkommata? Dann tausche die gegen doppelte Anführungszeichen
        Dim st As String = Replace(sb.ToString, "'", """")
        Clipboard.Clear()
        Clipboard.SetText(st)
        Dim fs As FileStream = File.Create(f)
        ' Add text to the file.
        Dim sw As StreamWriter = New StreamWriter(fs)
        sw.Write(sb.ToString)
        sw.Flush()
        fs.Close()
        Return sb.ToString

    End Function
    ''' <summary>
    ''' Derives the web image paths from the base name of FilenameInAll, dropping its folder and
    ''' extension, and stores them in the shared fields. For example, FilenameInAll abc.tif gives
    ''' f1920 'images/foto/all/1920/abc_1920.jpg' and f0512 'images/foto/all/0512/abc_0512.jpg',
    ''' quotes included.
    ''' </summary>
    Private Shared Sub CompileFilenames(p As WebPicture)
        f = p.FilenameInAll
        f1920HttP = Quote & "http://www.photo-site.example/" & FolderOnWeb1920 & Path.GetFileNameWithoutExtension(f) & "_1920.jpg" & Quote
        f1920 = Quote & FolderOnWeb1920 & Path.GetFileNameWithoutExtension(f) & "_1920.jpg" & Quote
        f1024 = Quote & FolderOnWeb0512 & Path.GetFileNameWithoutExtension(f) & "_1024.jpg" & Quote
        f0512 = Quote & FolderOnWeb0512 & Path.GetFileNameWithoutExtension(f) & "_0512.jpg" & Quote
    End Sub
End Class
