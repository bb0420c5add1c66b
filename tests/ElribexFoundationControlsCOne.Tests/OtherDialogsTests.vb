Imports System.Drawing
Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.XML
Imports Xunit

''' <summary>
''' The "UI" collection makes xUnit run these tests one after another, because they share open
''' forms, the desktop folder and the global theme.
''' </summary>
<Collection("UI")>
Public Class OtherDialogsTests
    Inherits UITest

    ''' <summary>
    ''' A 40 by 30 bitmap in one colour, used as the picture for the forms under test. The caller
    ''' owns it.
    ''' </summary>
    Private Shared Function Picture() As Bitmap
        Dim b As New Bitmap(40, 30)
        Using g = Graphics.FromImage(b)
            g.Clear(Color.SteelBlue)
        End Using
        Return b
    End Function

    ''' <summary>
    ''' A new folder under the temp path with a GUID name, created at once so files can be written
    ''' into it. The tests do not remove it.
    ''' </summary>
    Private Shared Function TempFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "t" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub AboutShowsTitleCopyrightAndClosesOnItsButton()
        Dim pic = Picture()
        Using about As New AboutForm("Elribex Consult", pic, "Rechner", 2015, 2023)
            about.Show()
            Assert.Equal("Info über Rechner", about.Text)
            Assert.Equal("© 2015 - 2023 Elribex Consult. Alle Rechte vorbehalten.", UI.FindControl(Of Label)(about, Function(l) l.Name = "lblCopyright").Text)
            ' Same, not Equal: the form shows the very bitmap passed in.
            Assert.Same(pic, UI.FindControl(Of PictureBox)(about, Function(p) True).Image)
            UI.FindControl(Of Button)(about, Function(b) b.Name = "btnClose").PerformClick()
            Assert.False(about.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ApplicationWindowShowsItsSplashAndTheAboutBox()
        ' VisibilityTimePeriod 100, with 400 of pumping later, gives the splash time to disappear
        ' before the about box is tested.
        Dim program As New Startup.Application With {.ProductName = "Rechner", .IntroBMP = Picture(), .VisibilityTimePeriod = 100}
        Using main As New ApplicationForm(program)
            main.Show()
            Assert.Single(Application.OpenForms.OfType(Of StartForm))
            ' The splash shows inside the window it was made for.
            Assert.Same(main, Application.OpenForms.OfType(Of StartForm).Single.Parent)
            UI.Pump(400)
            Assert.Empty(Application.OpenForms.OfType(Of StartForm).Where(Function(s) s.Visible))
            Dim shown As Image = Nothing
            UI.WhenOpen(Function(d) TypeOf d Is AboutForm,
                        Sub(d)
                            shown = UI.FindControl(Of PictureBox)(d, Function(p) True).Image
                            d.Close()
                        End Sub)
            ' The about button is found by name in the first group of the first ribbon tab.
            Dim button = main.Ribbon.Tabs(0).Groups(0).Items.Single(Function(i) i.Name = "ribbutStartExtraAbout")
            UI.RaiseClick(button)
            ' The about box shows the same bitmap object as the program's IntroBMP.
            Assert.Same(program.IntroBMP, shown)
        End Using
    End Sub

    <Fact>
    Public Sub ApplicationWindowWithoutSplashOrProgramShowsItsPanelsAndTheAboutBox()
        ' With False as the second argument, no StartForm is added among the controls, even though
        ' an IntroBMP is given.
        Using main As New ApplicationForm(New Startup.Application With {.IntroBMP = Picture()}, False)
            Assert.Empty(main.Controls.OfType(Of StartForm))
        End Using
        Using main As New ApplicationForm()
            main.Show()
            Dim panels = UI.FindControl(Of C1.Win.C1SplitContainer.C1SplitContainer)(main, Function(c) True)
            ' With no program passed, the split container still starts inside the client area, so
            ' the panels are laid out where they can be seen.
            Assert.True(panels.Top < main.ClientSize.Height)
            Dim opened As Boolean = False
            UI.WhenOpen(Function(d) TypeOf d Is AboutForm,
                        Sub(d)
                            opened = True
                            d.Close()
                        End Sub)
            UI.RaiseClick(main.Ribbon.Tabs(0).Groups(0).Items.Single(Function(i) i.Name = "ribbutStartExtraAbout"))
            Assert.True(opened)
        End Using
    End Sub

    <Fact>
    Public Sub TimedSplashClosesItself()
        Dim splash As New StartForm(Picture(), 150)
        splash.Show()
        Assert.True(splash.Visible)
        ' The splash takes a fixed size of 455 by 285, whatever the 40 by 30 picture is.
        Assert.Equal(New Size(455, 285), splash.Size)
        UI.Pump(500)
        ' Both a disposed and a merely hidden splash count as closed.
        Assert.True(splash.IsDisposed OrElse Not splash.Visible)
    End Sub

    <Fact>
    Public Sub StartPageRunsActionsAndPicksATheme()
        Using page As New StartUpCCPrograms()
            page.Show()
            UI.Pump()
            Dim clicked As Object = Nothing
            ' The handler keeps the second event argument; Assert.Same later checks that it is the
            ' very delegate passed to AddAction.
            AddHandler page.ActionClick, Sub(t, c) clicked = c
            ' An action that does nothing; only its identity is checked.
            Dim run As Action = Sub() Return
            page.AddAction(run, "Neue Berechnung")
            UI.Pump()
            ' The added action shows as an HtmlLabel containing its text, and clicking that label
            ' raises ActionClick.
            Dim label = UI.FindControl(Of HtmlLabel)(page, Function(l) l.Text.Contains("Neue Berechnung"))
            UI.Click(label)
            Assert.Same(run, clicked)

            Dim chosen As String = Nothing
            AddHandler page.NewTheme, Sub(n) chosen = n
            UI.WhenOpen(Function(d) TypeOf d Is DesignEdit,
                        Sub(d)
                            Dim dlg = CType(d, DesignEdit)
                            ' The theme is picked by the text of its InputOption. Apply raises
                            ' NewTheme with that name and sets the application-wide theme.
                            dlg.inpcmbDesign.SelectedItem = dlg.inpcmbDesign.Items.Cast(Of C1.Win.C1InputPanel.InputOption).Single(Function(o) o.Text = "Office2016Black")
                            UI.RaiseClick(dlg.inpbutApply)
                        End Sub)
            UI.RaiseClick(page.cmdSelectTheme)
            Assert.Equal("Office2016Black", chosen)
            Assert.Equal("Office2016Black", C1.Win.C1Themes.C1ThemeController.ApplicationTheme)
            ' The theme is application-wide, so it is set back to Nothing to keep later tests
            ' unthemed.
            C1.Win.C1Themes.C1ThemeController.ApplicationTheme = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub StartPageKeepsOneHeaderAndHidesIt()
        Using page As New StartUpCCPrograms()
            page.Show()
            UI.Pump()
            ' A rebuild replaces the header instead of stacking a new one behind the old.
            page.ShowElribexLink = False
            Assert.Single(page.panHeader.Controls.OfType(Of HtmlLabel))
            ' Turning the header off hides the one HtmlLabel rather than removing it, so Single
            ' still finds it.
            page.ShowHeader = False
            Assert.False(page.panHeader.Controls.OfType(Of HtmlLabel).Single.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AppInfoShowsThisMachineAndTheLoadedAssemblies()
        Using info As New AppInfo(True)
            info.Show()
            ' InputTextBox6 shows the machine name.
            Assert.Equal(Environment.MachineName, info.InputTextBox6.Text)
            UI.RaiseClick(info.inpbutPackageList)
            ' The package list opens without blocking, so the AppDeepInfo window is found among
            ' the open forms.
            Dim deep = Application.OpenForms.OfType(Of AppDeepInfo).Single
            Dim grid = UI.FindControl(Of C1FlexGrid)(deep, Function(g) True)
            Dim names As New List(Of String)
            ' The loop starts at the first non-fixed row. Columns 0 and 1 are joined, so the
            ' assembly name is found in either column.
            For r As Integer = grid.Rows.Fixed To grid.Rows.Count - 1
                names.Add(CStr(grid(r, 0)) & CStr(grid(r, 1)))
            Next
            Assert.Contains(names, Function(n) n.Contains("ElribexFoundationControlsCOne"))
            deep.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InfoAndSupportShowTheirText()
        ' The arguments are the message and then the window title, as the assertions show.
        Using info As New InfoForm("Die Berechnung ist fertig.", "Hinweis")
            info.Show()
            Assert.Equal("Hinweis", info.Text)
            Assert.Equal("Die Berechnung ist fertig.", info.suplblInfo.Text)
            info.butClose.PerformClick()
            Assert.False(info.Visible)
        End Using
        Using support As New SupportForm("Hotline: 0123")
            support.Show()
            Assert.Equal("Hotline: 0123", UI.FindControl(Of TextBox)(support, Function(t) t.Name = "txtInfo").Text)
            UI.FindControl(Of Button)(support, Function(b) b.Name = "btnClose").PerformClick()
            ' Closing may dispose the form or only hide it; both pass.
            Assert.True(support.IsDisposed OrElse Not support.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceEditorEditsTheRecordAndChecksNothing()
        Dim lic As New License With {.ProgramName = "Rechner"}
        ' The editor fills its boxes from the record. OK writes the edits back into the same
        ' License object, not a copy, and sets DialogResult to OK.
        Using editor As New LicenseEditor(lic)
            editor.Show()
            UI.Pump()
            Assert.Equal("Rechner", editor.txtProgramName.Text)
            editor.txtLicenseHolderPerson.Text = "Erika Muster"
            UI.RaiseClick(editor.inpbutOK)
            Assert.Equal(DialogResult.OK, editor.DialogResult)
            Assert.Same(lic, editor.License)
            Assert.Equal("Erika Muster", lic.LicenseHolderPerson)
        End Using
    End Sub

    <Fact>
    Public Sub AirAbsorptionTableAndExcelExport()
        UI.OnOwnDesktop(Sub(desk)
            Using calc As New AirabsorptionCalculator()
                calc.Show()
                UI.Pump()
                Dim grid = calc.grdAbsorption
                Dim values As New List(Of Double)
                ' From the last grid row, only cells that parse as Double under the current
                ' culture are kept, starting at column 1.
                For c As Integer = 1 To grid.Cols.Count - 1
                    Dim v As Double
                    If Double.TryParse(CStr(grid(grid.Rows.Count - 1, c)), v) Then values.Add(v)
                Next
                Assert.True(values.Count > 5)
                ' Air absorbs high frequencies more.
                Assert.True(values.Last > values.First)
                ' The OK handler is armed before the export, so an OK window opened by the export
                ' is pressed with calc passed as the third argument.
                UI.WhenOpen(Function(d) UI.FindControl(Of Button)(d, Function(b) b.Text = "OK") IsNot Nothing,
                            Sub(d) UI.FindControl(Of Button)(d, Function(b) b.Text = "OK").PerformClick(), calc)
                UI.RaiseClick(calc.inpbutToEXCEL)
            End Using
            ' Exactly one matching file must exist on desk. Despite the ".xls" extension, it is
            ' opened as a zip holding xl/workbook.xml.
            Dim file As String = Directory.GetFiles(desk, "Tabelle_Alpha_*.xls").Single
            Using zip = ZipFile.OpenRead(file)
                Assert.NotNull(zip.GetEntry("xl/workbook.xml"))
            End Using
        End Sub)
    End Sub

    Private Shared Function Msgs(viewer As XMLLoggerViewer) As C1FlexGrid
        ' The viewer's message grid is found by its name, grdMessage.
        Return UI.FindControl(Of C1FlexGrid)(viewer, Function(g) g.Name = "grdMessage")
    End Function

    <Fact>
    Public Sub XmlLoggerViewerListsAndFiltersMessages()
        Dim log As New XMLLogging()
        log.Messages.Add(New XMLLoggingMessage With {.Index = 1, .LogType = XMLLoggingLogType.Error, .Message = "Element fehlt"})
        log.Messages.Add(New XMLLoggingMessage With {.Index = 2, .LogType = XMLLoggingLogType.Information, .Message = "Datei gelesen"})
        ' Three messages of three kinds, including one with the unset kind.
        log.Messages.Add(New XMLLoggingMessage With {.Index = 3, .LogType = XMLLoggingLogType.unset, .Message = "ohne Art"})
        Using viewer As New XMLLoggerViewer(log, Nothing)
            viewer.Show()
            UI.Pump()
            ' One header row plus the three messages gives 4 rows. The error shows as "Fehler" in
            ' column 1 of the first data row.
            Assert.Equal(4, Msgs(viewer).Rows.Count)
            Assert.Equal("Fehler", Msgs(viewer)(1, 1))
            viewer.ribtogMessagesShowError.Pressed = False
            ' Pressed is set first and then the click is raised, so the filter runs with the error
            ' button off. That leaves 3 rows, and the unset message, now in row 2, shows "?".
            UI.RaiseClick(viewer.ribtogMessagesShowError)
            Assert.Equal(3, Msgs(viewer).Rows.Count)
            Assert.Equal("?", Msgs(viewer)(2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub XmlLoggerViewerListsASchemaWithoutNamespace()
        Dim schemas As New Xml.Schema.XmlSchemaSet()
        ' The schema is added with no target namespace and has one root element, Wurzel, of the
        ' complex type Art. The base URI gives the reader a location.
        schemas.Add(Nothing, Xml.XmlReader.Create(New StringReader("<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema'><xs:element name='Wurzel' type='Art'/><xs:complexType name='Art'/></xs:schema>"), Nothing, "file:///tmp/art.xsd"))
        schemas.Compile()
        Using viewer As New XMLLoggerViewer(Nothing, schemas)
            viewer.Show()
            UI.Pump()
            Dim grid = UI.FindControl(Of C1FlexGrid)(viewer, Function(g) g.Name = "grdSchema")
            ' A schema without a namespace shows "?" in column 1.
            Assert.Equal("?", grid(1, 1))
            ' Here setting Pressed alone switches column 2 from the root element name to the type
            ' name.
            viewer.ribtogSchemaShowRoots.Pressed = True
            Assert.Equal("Wurzel", grid(1, 2))
            viewer.ribtogSchemaShowTypes.Pressed = True
            Assert.Equal("Art", grid(1, 2))
        End Using
        ' Without messages and schemas the viewer closes itself once shown.
        Using empty As New XMLLoggerViewer(Nothing, Nothing)
            empty.Show()
            Assert.False(empty.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StatusMessengerShowsTheLatestOpenMessage()
        Using f As New Form(), messenger As New cntStatusBarMessenger With {.Dock = DockStyle.Fill}
            f.Controls.Add(messenger)
            f.Show()
            ' The messages are never handed to the messenger; it picks up each StatusMessage as it
            ' is created and shows the newest open one.
            Dim first As New StatusMessage("Lade Datei", "Datei 1", StatusMessageIcon.Busy)
            Dim second As New StatusMessage("Rechne", StatusMessageIcon.Busy)
            Assert.Equal("Rechne", messenger.lblMessage.Text)
            ' A message with a description only: no text of the others stays in view.
            Dim third As New StatusMessage("", StatusMessageIcon.Busy)
            third.Description = "Schritt 2"
            Assert.False(messenger.lblMessage.Visible)
            ' Invalidating the third and then the second message brings back "Lade Datei", the
            ' latest one still open.
            third.Invalidate()
            second.Invalidate()
            Assert.Equal("Lade Datei", messenger.lblMessage.Text)
            ' With all three invalidated, both the message label and the status text are hidden.
            first.Invalidate()
            Assert.False(messenger.lblMessage.Visible)
            Assert.False(messenger.lblStatusText.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StatusMessengerOfAClosedFormLetsLaterMessagesBegin()
        Dim f As New Form()
        f.Controls.Add(New cntStatusBarMessenger With {.Dock = DockStyle.Fill})
        f.Show()
        f.Close()
        ' The messenger still hears every message, but no longer sits on a form.
        Dim later As New StatusMessage("Speichere", StatusMessageIcon.Busy)
        ' Creating and invalidating a message after the form is closed must not throw.
        later.Invalidate()
    End Sub

    <Fact>
    Public Sub PredictionFilterControlShowsAndEditsTheFilter()
        Using f As New Form(), edit As New PredictionFilterEdit With {.Dock = DockStyle.Fill}
            f.Controls.Add(edit)
            f.Show()
            ' The filter starts with all hours. The control then shows it, and each box writes
            ' into this same object.
            Dim filter As New AssessmentTimeFilter(PredictionStandardFilter.allHours)
            edit.PredictionFilter = filter
            ' A preset button sets the filter, the boxes follow it.
            UI.RaiseClick(edit.inpbutSummer)
            Assert.True(edit.chkJul.Checked)
            Assert.False(edit.chkJan.Checked)
            ' A box writes back into the filter.
            edit.chkJan.Checked = True
            ' GetMonthState counts months from 1, so 1 is January.
            Assert.True(filter.GetMonthState(1))
            ' The workday night preset clears hour 12 and sets hour 23.
            UI.RaiseClick(edit.inpbutWorkDayNight)
            Assert.False(edit.chk12.Checked)
            Assert.True(edit.chk23.Checked)
            ' Without a filter the control is disabled.
            edit.PredictionFilter = Nothing
            ' Every direct child control is disabled once the filter is Nothing.
            Assert.False(edit.Controls.Cast(Of Control).Any(Function(c) c.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub FilePickerListsFoldersAndFilesOfTheExtension()
        Dim root As String = TempFolder()
        File.WriteAllText(Path.Combine(root, "a.txt"), "")
        File.WriteAllText(Path.Combine(root, "b.dat"), "")
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        File.WriteAllText(Path.Combine(root, "sub", "c.txt"), "")
        ' The arguments are the root folder, an empty string and the ".txt" extension. Files of
        ' other extensions are left out, and the subfolder shows with its full path.
        Using picker As New Elribex.Foundation.Controls.COne.FileSelectSpecial(root, "", ".txt")
            picker.Show()
            Dim shown As New List(Of String)
            ' The names stand in the tree column 1, not in the fixed header column 0.
            For r As Integer = 0 To picker.grdFiles.Rows.Count - 1
                shown.Add(CStr(picker.grdFiles(r, 1)))
            Next
            Assert.Contains("a.txt", shown)
            Assert.Contains("c.txt", shown)
            Assert.DoesNotContain("b.dat", shown)
            Assert.Contains(Path.Combine(root, "sub"), shown)
            ' The subfolder hangs one level below its folder in the tree.
            Assert.Equal(1, picker.grdFiles.Rows(shown.IndexOf(Path.Combine(root, "sub"))).Node.Level)
        End Using
    End Sub

    <Fact>
    Public Sub GridGoesToWord()
        Dim grid As New C1FlexGrid()
        grid.Rows.Count = 3 : grid.Cols.Count = 2
        grid(0, 0) = "Ort" : grid(0, 1) = "Pegel"
        grid(1, 0) = "IO1" : grid(1, 1) = "45,2"
        grid(2, 0) = "IO2" : grid(2, 1) = "47,9"
        Dim file As String = Path.Combine(TempFolder(), "tabelle.docx")
        Dim word As New FlexgridToWord()
        ' One table with a title and a second text. The title and a cell value must then appear in
        ' word/document.xml of the written docx.
        word.AddTable(grid, "Beurteilungspegel", "Tag")
        word.ExportToWord(file)
        Using zip = ZipFile.OpenRead(file), r As New StreamReader(zip.GetEntry("word/document.xml").Open())
            Dim xml As String = r.ReadToEnd
            Assert.Contains("Beurteilungspegel", xml)
            Assert.Contains("47,9", xml)
        End Using
    End Sub

    <Fact>
    Public Sub OfficePropertiesAreWrittenAndReadBack()
        Dim file As String = Path.Combine(TempFolder(), "bericht.docx")
        Dim word As New FlexgridToWord()
        ' A document without tables, written only to have a file for the property tests.
        word.ExportToWord(file)
        Dim props As New OfficeProperties(file)
        props.Title = "Bericht"
        props.Authors = {"Erika Muster", "Max Muster"}
        props.Company = "Elribex Consult"
        props.Keywords = {"Lärm", "Prognose"}
        props.Version = "2.1"
        ' WriteFileProperties returns True when writing works. A fresh OfficeProperties reads the
        ' values back, and the arrays keep their order.
        Assert.True(props.WriteFileProperties())
        Dim again As New OfficeProperties(file)
        Assert.Equal({"Erika Muster", "Max Muster"}, again.Authors)
        Assert.Equal("Elribex Consult", again.Company)
        Assert.Equal({"Lärm", "Prognose"}, again.Keywords)
        ' Written again without setting them: the file keeps its title and version.
        Assert.True(again.WriteFileProperties())
        ' Each check reads the file anew through a fresh OfficeProperties instance.
        Assert.Equal("Bericht", New OfficeProperties(file).Title)
        Assert.Equal("2.1", New OfficeProperties(file).Version)
    End Sub

End Class
