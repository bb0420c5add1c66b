' Builds an illustrated picture report as a .docx through WordBase, with all of the work done
' inside the ZenviTiaToWORD constructor. PrepareWORD first creates the WordBase against a fixed
' output name and template in the given folder. The header then gets a logo, an optional title and
' an optional date. Each HiTag then adds its own block: filename, marked picture, name, notes, a
' field table and a marker table, followed by a page break. Progress goes to the calling
' PictureMarker form's ribbon, and cancelling is checked per picture. WORDElementFlag chooses the
' parts, and the document is then saved and optionally opened.
Imports C1.C1Word
Imports C1.C1Word.Objects

Public Class ZenviTiaToWORD

    ''' <summary>
    ''' Created only by PrepareWORD, which the constructor must call before touching the header or
    ''' body.
    ''' </summary>
    Private Word As WordBase = Nothing
    Private IncludeInsights As Boolean = False
    Private IncludeContainerImages As Boolean = False
    Private ControlImageSize As Integer = 250
    Private p As RtfParagraph = Nothing
    Private CntImageScaler As Single = 0.75
    ''' <summary>
    ''' Form whose ribbon status and progress bar are updated, and whose ProcessCanceled flag is
    ''' polled once per picture.
    ''' </summary>
    Private CallingForm As PictureMarker = Nothing

#Region "Properties"
#End Region

    ''' <summary>
    ''' pictureList and PMForm must not be Nothing. If cancelling ends the loop early, the pictures
    ''' processed so far are still saved.
    ''' </summary>
    Public Sub New(ByVal pictureList As Dictionary(Of String, HiTag), ByVal Folder As String, ByVal picturescaler As Double, ByVal Flags As WORDElementFlag, PMForm As PictureMarker)
        Dim t As RtfString = Nothing

        Dim Width As Integer = 0
        Dim Height As Integer = 0
        Dim BorderColor As Color = Color.LightGray

        Dim GlobalFlags As WORDElementFlag = Nothing
        ' Without flags, a fresh WORDElementFlag enables every part and uses the default title
        ' text.
        If Flags Is Nothing Then
            GlobalFlags = New WORDElementFlag
        Else
            GlobalFlags = Flags
        End If

        PrepareWORD(Folder)

        CallingForm = PMForm
        CallingForm.ribbutStatusLeft.SmallImage = My.Resources.StatusStop
        ' The progress range equals the picture count. For example, 3 pictures give Maximum 3,
        ' with one step added per loop pass.
        CallingForm.ribbutStatusLeft.Text = "Erzeuge WORD Dokument mit " & pictureList.Count.ToString & " Bildern"
        CallingForm.ribproStatus.Minimum = 0
        CallingForm.ribproStatus.Maximum = pictureList.Count
        CallingForm.ribproStatus.Value = 0
        CallingForm.ribproStatus.Visible = True


        Dim titleFont = New Font("Times Roman", 18)
        Dim rtft = New RtfFont(titleFont)
        Dim rtfs = New RtfString(GlobalFlags.TitleString, rtft)
        Dim rtfc = New RtfColor(Color.CadetBlue)
        Dim rtfp = New RtfPicture(My.Resources.ZenviTiaWord)
        rtfs.ForeColor = rtfc
        ' Header cell 0 always holds the logo. Cell 1 gets the title and cell 2 today's date, each
        ' only when its flag is set.
        Word.HeaderTable13(0, 0).Content.Add(rtfp)
        If GlobalFlags.Title Then
            Word.HeaderTable13(0, 1).Content.Add(rtfs)
            Word.HeaderTable13(0, 1).Content.Add(New RtfLineBreak)
        End If

        If GlobalFlags.DateOfNowInHeader Then
            Word.HeaderTable13(0, 2).Content.Add(New RtfString(Format(Now(), "dd.MM.yyyy")))
            Word.HeaderTable13(0, 2).Content.Add(New RtfLineBreak)
        End If
        For Each Pic As HiTag In pictureList.Values
            ' The step is counted before the cancel check. DoEvents lets a pending cancel click
            ' set ProcessCanceled, and Exit For jumps straight to saving.
            CallingForm.ribproStatus.Value += 1
            Application.DoEvents()
            If CallingForm.ProcessCanceled Then Exit For
            ' Original dimensions, reset for every picture. The marker section may rescale them
            ' for its cm values.
            Width = Pic.WidthO
            Height = Pic.HeightO


            Dim hal As RtfHorizontalAlignment = RtfHorizontalAlignment.Center
            If GlobalFlags.Filename Then
                Dim StyleFont As FontStyle = FontStyle.Italic
                Dim SimulierterHeaderFont As Font = New Font(Word.BodyFont, StyleFont)
                SimulierterHeaderFont = New Font(SimulierterHeaderFont, FontStyle.Bold Or FontStyle.Strikeout)
                Word.DOCX.AddParagraph(Pic.Filename, Word.CommentFont, Color.DarkGray, hal)
            End If

            If GlobalFlags.Picture Then
                ' Empty centered paragraph that serves only as the container for the picture.
                Dim p As RtfParagraph = Word.DOCX.AddParagraph("", Nothing, Color.Black, RtfHorizontalAlignment.Left)
                p.Alignment = RtfHorizontalAlignment.Center

                ' The third argument is the negation of the Markername flag.
                Dim b As Bitmap = ZenviTiaFactory.GetPictureWithMarker(Pic, picturescaler, Not GlobalFlags.Markername)
                'Prüfen ob image.png, ja dann über eine temporäre Datei neu laden und reinschreiben
                Dim pic1 As RtfPicture
                ' For PNG sources, the bitmap is written to a temp file and disposed, then rebuilt
                ' from an in-memory copy of those bytes. The memory stream stays referenced by the
                ' new bitmap, so the temp file can be deleted immediately.
                If System.IO.Path.GetExtension(Pic.Filename).ToLower = ".png" Then
                    Dim tempname As String = System.IO.Path.GetTempFileName
                    b.Save(tempname)
                    b.Dispose()
                    b = New Bitmap(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(tempname)))
                    System.IO.File.Delete(tempname)
                End If
                pic1 = New RtfPicture(b)
                p.Content.Add(pic1)
            End If

            If GlobalFlags.Piturename Then
                Word.DOCX.AddParagraph(Pic.PictureName, Word.Header3Font, Nothing, RtfHorizontalAlignment.Center)
            End If
            ' VB string comparison treats Nothing as "", so missing notes are skipped just like
            ' empty ones.
            If GlobalFlags.Remark AndAlso Pic.Notes <> "" Then
                Word.DOCX.AddParagraph(Pic.Notes, Word.BodyFont, Nothing, RtfHorizontalAlignment.Center)
            End If

            ' Blank line separating the picture text from the tables that follow.
            Word.DOCX.AddParagraph("").Content.Add(New RtfLineBreak)
            Dim wdth As Integer = 100
            Dim ColDate As Integer = 0
            Dim ColEvent As Integer = 0
            Dim ColLocation As Integer = 0
            ' Enabled fields get consecutive indices in the order location, event, date. For
            ' example, with location off and event and date on, ColEvent = 0, ColDate = 1 and
            ' anzCol = 2. Disabled indices stay 0 but are never used.
            Dim anzCol As Integer = 0
            If GlobalFlags.LocationName Then
                ColLocation = anzCol
                anzCol += 1
            End If
            If GlobalFlags.EventName Then
                ColEvent = anzCol
                anzCol += 1
            End If
            If GlobalFlags.Datum Then
                ColDate = anzCol
                anzCol += 1
            End If

            If anzCol > 0 Then
                ' One index per enabled field. Cell (index, 0) gets the label and cell (index, 1)
                ' the value.
                Dim BildTab As RtfTable = New RtfTable(anzCol, 2)
                BildTab.Alignment = Drawing.ContentAlignment.MiddleCenter

                ' The count is rebuilt while labels are added and ends at the same value, so the
                ' border loop below covers exactly the cells that were created.
                anzCol = 0
                If GlobalFlags.LocationName Then
                    t = New RtfString("Ort", Word.BodyFont)
                    BildTab(ColLocation, 0).Content.Add(t)
                    BildTab(ColLocation, 0).Width = wdth
                    anzCol += 1
                End If

                If GlobalFlags.EventName Then
                    t = New RtfString("Anlass", Word.BodyFont)
                    BildTab(ColEvent, 0).Content.Add(t)
                    BildTab(ColEvent, 0).Width = wdth
                    anzCol += 1
                End If

                If GlobalFlags.Datum Then
                    t = New RtfString("Datum", Word.BodyFont)
                    BildTab(ColDate, 0).Content.Add(t)
                    BildTab(ColDate, 0).Width = wdth
                    anzCol += 1
                End If

                For i = 0 To anzCol - 1
                    For c = 0 To 1
                        BildTab(i, c).LeftBorderStyle = RtfBorderStyle.Single
                        BildTab(i, c).LeftBorderWidth = 1
                        BildTab(i, c).LeftBorderColor = BorderColor
                        BildTab(i, c).RightBorderStyle = RtfBorderStyle.Single
                        BildTab(i, c).RightBorderWidth = 1
                        BildTab(i, c).RightBorderColor = BorderColor
                        BildTab(i, c).TopBorderStyle = RtfBorderStyle.Single
                        BildTab(i, c).TopBorderWidth = 1
                        BildTab(i, c).TopBorderColor = BorderColor
                        BildTab(i, c).BottomBorderStyle = RtfBorderStyle.Single
                        BildTab(i, c).BottomBorderWidth = 1
                        BildTab(i, c).BottomBorderColor = BorderColor
                    Next
                Next

                ' The value cells are filled only after the table has been added to the document.
                Word.DOCX.Add(BildTab)

                anzCol = 0

                If GlobalFlags.LocationName Then
                    t = New RtfString(Pic.TagLocation.LocationName, Word.BodyFont)
                    BildTab(ColLocation, 1).Content.Add(t)
                    anzCol += 1
                End If

                If GlobalFlags.EventName Then 'Name des Anlasses
                    t = New RtfString(Pic.TagEvent.EventName, Word.BodyFont)
                    BildTab(ColEvent, 1).Content.Add(t)
                    anzCol += 1
                End If

                If GlobalFlags.Datum Then
                    ' The date field shows only the event year, not a full date.
                    t = New RtfString(CStr(Pic.TagEvent.EventYear), Word.BodyFont)
                    BildTab(ColDate, 1).Content.Add(t)
                    anzCol += 1
                End If

            End If

            If GlobalFlags.Marker Then
                Dim MarkerBack As Color = Color.LightGray
                ' The table is built only when the picture has markers. Each marker fills four
                ' cells: shape and colour label, name, horizontal offset and vertical offset.
                If Pic.Markers.Count > 0 Then
                    Dim MarkerFont As Font = New Font(Word.BodyFont.FontFamily, 7)
                    Dim MarkerArray As HiMarker() = Pic.Markers.ToArray
                    Dim MarkerTab As RtfTable = New RtfTable(Pic.Markers.Count, 4)
                    MarkerTab.Alignment = Drawing.ContentAlignment.MiddleCenter
                    For i = 0 To Pic.Markers.Count - 1
                        Dim ActMarker As HiMarker = MarkerArray(i)
                        t = New RtfString("Marker " & ZenviTiaFactory.ShapeToDE(ActMarker.Shape) & " " & ZenviTiaFactory.ColorToDE(ActMarker.Colorname), MarkerFont)
                        ' The label is drawn in the marker's own colour, resolved from its colour
                        ' name.
                        t.ForeColor = Color.FromName(ActMarker.Colorname)
                        MarkerTab(i, 0).Content.Add(t)
                        MarkerTab(i, 0).BackFilling = MarkerBack

                        t = New RtfString(ActMarker.MarkerName, MarkerFont)
                        MarkerTab(i, 1).Content.Add(t)
                        MarkerTab(i, 1).BackFilling = MarkerBack
                        ' A picture wider than the body is rescaled to 16 cm wide, keeping its
                        ' aspect ratio. For example, 2000 x 1500 becomes 16k x 12k, where k =
                        ' CMToWordUnits. Otherwise the original width and height are used
                        ' unchanged.
                        If Width > Word.BodyWidth Then
                            Height = CInt(16 * Word.CMToWordUnits * Height / Width)
                            Width = CInt(16 * Word.CMToWordUnits)
                        End If
                        Dim XCoordinate As Single = CSng(Width * ActMarker.LeftFraction)
                        ' Percent has two decimals and cm one decimal, and the separator follows
                        ' the current culture. For example, LeftFraction 0.25 on a 16 cm width
                        ' gives "25.00%" and "4.0 cm".
                        Dim LeftOffset As String = "von links " & Format(ActMarker.LeftFraction * 100, "0.00") & "% (" & Format(XCoordinate / Word.CMToWordUnits, "0.0") & " cm)"
                        t = New RtfString(LeftOffset, MarkerFont)
                        MarkerTab(i, 2).Content.Add(t)
                        MarkerTab(i, 2).BackFilling = MarkerBack

                        Dim YCoordinate As Single = CSng(Height * ActMarker.TopFraction)
                        Dim TopOffset As String = "von oben " & Format(ActMarker.TopFraction * 100, "0.00") & "% (" & Format(YCoordinate / Word.CMToWordUnits, "0.0") & " cm)"
                        t = New RtfString(TopOffset, MarkerFont)
                        MarkerTab(i, 3).Content.Add(t)
                        MarkerTab(i, 3).BackFilling = MarkerBack
                    Next

                    For i = 0 To Pic.Markers.Count - 1
                        ' Columns 0, 2 and 3 get the fixed width. Column 1, the marker name, keeps
                        ' its default width.
                        MarkerTab(i, 0).Width = wdth
                        MarkerTab(i, 2).Width = wdth
                        MarkerTab(i, 3).Width = wdth
                        ' White borders apply only to the marker table. The reset at the end
                        ' restores light gray, so the next picture's field table keeps its gray
                        ' borders.
                        BorderColor = Color.White
                        For c = 0 To 3
                            MarkerTab(i, c).LeftBorderStyle = RtfBorderStyle.Single
                            MarkerTab(i, c).LeftBorderWidth = 1
                            MarkerTab(i, c).LeftBorderColor = BorderColor
                            MarkerTab(i, c).RightBorderStyle = RtfBorderStyle.Single
                            MarkerTab(i, c).RightBorderWidth = 1
                            MarkerTab(i, c).RightBorderColor = BorderColor
                            MarkerTab(i, c).TopBorderStyle = RtfBorderStyle.Single
                            MarkerTab(i, c).TopBorderWidth = 1
                            MarkerTab(i, c).TopBorderColor = BorderColor
                            MarkerTab(i, c).BottomBorderStyle = RtfBorderStyle.Single
                            MarkerTab(i, c).BottomBorderWidth = 1
                            MarkerTab(i, c).BottomBorderColor = BorderColor
                        Next
                    Next
                    Word.DOCX.Add(MarkerTab)
                    BorderColor = Color.LightGray
                End If
            End If
            ' Every picture, including the last, ends with a page break, so each picture starts on
            ' its own page.
            Word.DOCX.Add(New RtfPageBreak)
        Next
        ' Reached after all pictures or after a cancel. The progress bar is hidden before the
        ' save.
        CallingForm.ribbutStatusLeft.Text = "Speichere WORD Dokument unter " & Word.Filename
        CallingForm.ribbutStatusLeft.SmallImage = My.Resources.StatusBusy
        CallingForm.ribproStatus.Visible = False
        Application.DoEvents()

        Word.Save()
        ' Word opens only after the save has completed, so it shows the written file.
        If GlobalFlags.DoStartWORD Then
            CallingForm.ribbutStatusLeft.Text = "Starte WORD mit dem neuen Dokument: " & Word.Filename
            Application.DoEvents()
            Word.ShowInWORD()
        End If
        ' Returns the form's status area to its ready state once the run is complete.
        CallingForm.SetStatusReady()
    End Sub

    ''' <summary>
    ''' The output file name is fixed, and the template is expected in the same folder as the
    ''' output.
    ''' </summary>
    Private Sub PrepareWORD(Folder As String)
        Word = New WordBase
        Word.Folder = Folder
        Word.Filename = IO.Path.Combine(Folder, "ZenviTia Bilderdokumentation.docx")
        Word.Template = IO.Path.Combine(Word.Folder, "Pyramide Template.docx")
        Word.ApplySettings(Word.Template)
    End Sub

End Class

''' <summary>
''' Toggles for each document part; every Boolean defaults to True. Piturename controls the
''' picture-name line.
''' </summary>
Public Class WORDElementFlag

    Public Property Filename As Boolean = True
    Public Property Piturename As Boolean = True
    Public Property EventName As Boolean = True
    Public Property LocationName As Boolean = True
    ''' <summary>
    ''' Passed negated to GetPictureWithMarker when the picture is rendered.
    ''' </summary>
    Public Property Markername As Boolean = True
    Public Property Marker As Boolean = True
    Public Property Picture As Boolean = True
    Public Property Remark As Boolean = True
    Public Property Datum As Boolean = True
    Public Property Title As Boolean = True
    ''' <summary>
    ''' Text for the header title, shown only when Title is True.
    ''' </summary>
    Public Property TitleString As String = "ZenviTia Bildernachweis"
    Public Property DateOfNowInHeader As Boolean = True
    Public Property DoStartWORD As Boolean = True

End Class
