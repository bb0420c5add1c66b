Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports Elribex.Foundation.Supplies
Imports Elribex.Foundation.Controls.COne
Imports System.Drawing.Printing
Imports System.Net.Mime.MediaTypeNames
Imports C1.C1Pdf
Imports Elribex.Foundation.Basics
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports Elribex.Foundation.Controls.C1.InputByMask
Imports C1.Win.FlexGrid

Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm

    'Wird vom Windows Form-Designer benötigt.

    Private Sub GenerateHelpFiles()
        ' Each entry names one help topic as a dot-separated path. The parts before the last form
        ' a small breadcrumb line, and the last part, written in CamelCase, becomes the topic
        ' heading. The same string is also the base name of the RTF file, so renaming an entry
        ' creates a new file and leaves the old one where it was.
        Dim HelpElements As New List(Of String)
        HelpElements.Add("BilderInZenviTia")
        HelpElements.Add("Bilder.Ribbon.Beenden")
        HelpElements.Add("Bilder.Ribbon.Arbeisverzeichnis")
        HelpElements.Add("Bilder.Ribbon.BildZurücksetzen")
        HelpElements.Add("Bilder.Ribbon.BildSpeichern")
        HelpElements.Add("Bilder.Ribbon.MarkerAnzeigen")
        HelpElements.Add("Bilder.Bilderliste")
        HelpElements.Add("Bilder.Eigenschaften.Titel")
        HelpElements.Add("Bilder.Eigenschaften.Größe")
        HelpElements.Add("Bilder.Eigenschaften.InformationenZurDatei")
        HelpElements.Add("Bilder.Eigenschaften.EXIFInformationen")
        HelpElements.Add("Bilder.Eigenschaften.Nachverfolgung")
        HelpElements.Add("Bilder.Notizen")
        HelpElements.Add("EreignisInZenviTia")
        HelpElements.Add("Ereignis.Ribbon.ÜbertragenAusListe")
        HelpElements.Add("Ereignis.Ribbon.BilddateiUmbenennen")
        HelpElements.Add("Ereignis.Ribbon.SetzenDesSpeicherdatum")
        HelpElements.Add("Ereignis.Ribbon.ZuordungLöschen")
        HelpElements.Add("Ereignis.Ribbon.ÜbertragenAufAlleBilder")
        HelpElements.Add("Ereignis.Liste.ListeBekannterEreignisse")
        HelpElements.Add("Ereignis.Eigenschaften.Name")
        HelpElements.Add("Ereignis.Eigenschaften.JahrMonatTag")
        HelpElements.Add("Ereignis.Eigenschaften.Anzeige")
        HelpElements.Add("Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        HelpElements.Add("Ereignis.Eigenschaften.NeuesDatumDerDatei")
        HelpElements.Add("Ereignis.Eigenschaften")
        HelpElements.Add("OrtInZenviTia")
        HelpElements.Add("Ort.Ribbon.ÜbertragenAusListe")
        HelpElements.Add("Ort.Ribbon.ZuordungLöschen")
        HelpElements.Add("Ort.Ribbon.GPSKoordinatenÜbernehmen")
        HelpElements.Add("Ort.Ribbon.ÜbertragenAufAlleBilder")
        HelpElements.Add("Ort.Ribbon.Kartenwerk")
        HelpElements.Add("Ort.Liste.ListeBekannterOrte")
        HelpElements.Add("Ort.Eigenschaften.Name")
        HelpElements.Add("Ort.Eigenschaften.GeoreferenzierteLage")
        HelpElements.Add("Ort.Eigenschaften.Anzeige")
        HelpElements.Add("Ort.Eigenschaften.KoordinatenInExif")
        HelpElements.Add("Ort.Karte")
        HelpElements.Add("MarkerInZenviTia")
        HelpElements.Add("Marker.Ribbon.NeuerMarker")
        HelpElements.Add("Marker.Ribbon.MarkerLöschen")
        HelpElements.Add("Marker.Ribbon.AufPositionInKarte")
        HelpElements.Add("Marker.Ribbon.MarkerAnzeigen")
        HelpElements.Add("Marker.Ribbon.MarkerNummerierung")
        HelpElements.Add("Marker.Ribbon.LegendeAnzeigen")
        HelpElements.Add("Marker.Ribbon.LegendeFormatieren")
        HelpElements.Add("Marker.Liste.ListeBekannterMarker")
        HelpElements.Add("Marker.Liste.ListeMarkerDesBildes")
        HelpElements.Add("Marker.Eigenschaften.BeschriftungDesMarker")
        HelpElements.Add("Marker.Eigenschaften.PositionDesMarker")
        HelpElements.Add("Marker.Eigenschaften.SchriftDesMarker")
        HelpElements.Add("Marker.Eigenschaften.SymbolDesMarker")
        HelpElements.Add("Marker.Eigenschaften.LageDesMarkersymbols")
        HelpElements.Add("Marker.Eigenschaften.GrößeDesMarkersymbols")
        HelpElements.Add("Marker.Eigenschaften.UmrandungDesMarkersymbols")
        HelpElements.Add("Marker.Eigenschaften.FlächeDesMarkersymbols")
        HelpElements.Add("EXIFInZenviTia")
        HelpElements.Add("EXIF.Ribbon.InZwischenablegeKopieren")
        HelpElements.Add("EXIF.Ribbon.EintragenInKoordinantefelderEXIF")
        HelpElements.Add("EXIF.Ribbon.EintragenInDatumsfeldEXIF")
        HelpElements.Add("EXIF.EXIF.Informationen")
        HelpElements.Add("EXIF.XML.GespeicherteHiTag")
        HelpElements.Add("EXIF.XML.AktuellerHiTag")
        HelpElements.Add("AusgabenInZenviTia")
        HelpElements.Add("Ausgaben.WORD")
        HelpElements.Add("Ausgaben.BilderMitMarkernErzeugen")
        HelpElements.Add("Bildanzeige")
        HelpElements.Add("Statuszeile")
        ' WB is set to a new instance for each file that gets created, so no document content
        ' carries over from one topic to the next.
        Dim WB As WordBase = Nothing
        Dim FontForText As New Font("Calibri", 8, FontStyle.Regular)
        Dim FontForEntry As New Font("Calibri", 14, FontStyle.Bold)
        Dim FontForPointer As New Font("Arial", 10, FontStyle.Regular)
        ' One colour is shared by the breadcrumb and the heading, so the two lines look alike.
        Dim ColorForEntry As Color = Color.FromArgb(70, 87, 108)
        For Each Element As String In HelpElements
            ' For example, "Bilder.Notizen" maps to "Bilder.Notizen.rtf" inside RTFFolderForHelp.
            Dim filename As String = Path.Combine(RTFFolderForHelp, Element) & ".rtf"
            ' Only missing files are generated, so help text that has already been written into an
            ' existing file is never overwritten when this runs again.
            If Not File.Exists(filename) Then
                'Create Document from Template
                WB = New WordBase
                WB.Folder = RTFFolderForHelp
                WB.Filename = filename
                ' The template is looked up in the same folder as the generated files.
                WB.Template = Path.Combine(WB.Folder, "ZenviTiaHelpTemplate.docx")
                Dim P As New C1.C1Word.Objects.RtfParagraph
                P.WordWrap = True
                P.Style = New C1.C1Word.Objects.RtfParagraphStyle
                'Build the reading text from the variables-names.
                Dim PA As C1.C1Word.Objects.RtfParagraph
                Dim HText As String = ""
                Dim T As String() = Split(Element, ".")
                Dim EntryText As String = ""
                ' The loop stops before the last part, which is kept for the heading. An entry
                ' with no dot, such as "BilderInZenviTia", therefore gives an empty breadcrumb.
                ' Any part equal to "Ribbon" is shown as "Registerkarte".
                For i As Integer = 0 To T.Length - 2
                    If T(i) = "Ribbon" Then
                        T(i) = "Registerkarte"
                    End If
                    If i = 0 Then
                        EntryText &= T(i)
                    Else
                        EntryText &= "." & T(i)
                    End If
                Next
                ' The breadcrumb is added with no space after it and single line spacing, so it
                ' sits directly above the heading. For "Bilder.Ribbon.BildZurücksetzen" it reads
                ' "Bilder.Registerkarte".
                PA = WB.DOCX.AddParagraph(EntryText, FontForText, ColorForEntry, C1.C1Word.RtfHorizontalAlignment.Right)
                PA.SpaceBetweenLines = 1
                PA.SpacesAfter = 0
                Dim S As String = T(T.Length - 1)
                ' Mid is 1-based, which is why the loop runs from 1 to Length. A colon goes in
                ' front of every character that is unchanged by ToUpper, except the first one.
                ' This catches capitals, and also digits or symbols. "BildZurücksetzen" becomes
                ' "Bild:Zurücksetzen", and "EXIFInZenviTia" becomes "E:X:I:F:In:Zenvi:Tia".
                For i As Integer = 1 To S.Length
                    Dim H As String = Mid(S, i, 1)
                    If H.ToUpper = H Then
                        If i > 1 Then
                            HText &= ":"
                        End If
                    End If
                    HText &= H
                Next
                ' The segments are joined again with spaces. The first segment is never lowercased
                ' because the loop starts at 1.
                T = Split(HText, ":")
                HText = T(0)
                For i As Integer = 1 To T.Length - 1
                    Select Case T(i)
                        ' These connector words are lowercased so the heading reads as a phrase,
                        ' for example "Bild zurücksetzen" or "Liste bekannter Ereignisse".
                        Case "Der", "Des", "In", "Bekannter", "Löschen", "Auf", "Anzeigen", "Formatieren", "Zurücksetzen", "Speichern", "Zur"
                            T(i) = T(i).ToLower
                        ' A "Fo" segment followed by "Ma" is replaced by "ZenviTia" and the next
                        ' segment is blanked. The blanked segment still gets a leading space when
                        ' it is appended on its own iteration.
                        Case "Fo"
                            If T(i + 1) = "Ma" Then
                                T(i) = "ZenviTia"
                                T(i + 1) = ""
                            End If
                    End Select
                    HText &= " " & T(i)
                Next
                WB.DOCX.AddParagraph(HText, FontForEntry, ColorForEntry, C1.C1Word.RtfHorizontalAlignment.Right)
                ' An empty paragraph separates the heading from the placeholder text below it.
                WB.DOCX.AddParagraph("")
                ' Each generated file holds only this placeholder sentence under the heading.
                EntryText = "Die Hilfe zu diesem Thema ist noch nicht fomuliert."
                WB.DOCX.AddParagraph(EntryText, FontForPointer, Color.Black, C1.C1Word.RtfHorizontalAlignment.Left)
                Try
                    ' filename already ends in ".rtf", so ChangeExtension returns the same path.
                    ' FileMode.Create truncates a file of that name if one exists.
                    Dim st As New FileStream(System.IO.Path.ChangeExtension(filename, ".rtf"), System.IO.FileMode.Create)
                    WB.DOCX.Save(st, C1.C1Word.FileFormat.Rtf)
                    st.Flush()
                    st.Close()
                Catch ex As Exception
                    MSGBox("Die RTF-Datei konnte nicht erstellt werden!" & vbCrLf & vbCrLf & "Stellen Sie bitte sicher, dass Sie die vorherige Version nicht mehr geöffnet haben.", MsgBoxStyle.Exclamation, Nothing, "", "")
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' The debugger steps over this method instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is released only on an explicit Dispose call (disposing is True), not during
        ' finalization. The base class disposal runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
