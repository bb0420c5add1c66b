Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports C1.Win.Ribbon
Imports Xunit

''' <summary>
''' Tests in the "UI" collection run one after another, never in parallel, so they don't share open
''' forms or timers.
''' </summary>
<Collection("UI")>
Public Class SmartDocumenterTests
    Inherits UITest

    <Fact>
    Public Sub F10WritesTheRibbonDescriptionAsWordFile()
        ' The Output folder of ccSmartDocumenter is created in advance under a fresh desktop
        ' folder.
        Dim desk As String = Path.Combine(Path.GetTempPath(), "desk" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(desk, "ccSmartDocumenter", "Output"))
        ' The old value is kept so that Finally can restore it.
        Dim oldDesk As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desk)
        ' A fake xdg-open first on PATH notes the document handed to it.
        Dim opened As String = Path.Combine(desk, "opened.txt"), oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The script writes its first argument, the document to open, into opened.txt.
        File.WriteAllText(Path.Combine(desk, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & opened & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(desk, "xdg-open") & """").WaitForExit()
        ' Putting the folder first in the colon-separated PATH makes this script the one that
        ' runs.
        Environment.SetEnvironmentVariable("PATH", desk & ":" & oldPath)
        Try
            Using f As New ProgramForm()
                Dim ribbon As New C1Ribbon()
                Dim tab As New RibbonTab With {.Text = "Start", .Name = "ribtabStart"}
                Dim group As New RibbonGroup With {.Text = "Rechnen", .Name = "ribgrpRechnen"}
                group.Items.Add(New RibbonButton With {.Text = "Los", .Name = "ribbutLos"})
                tab.Groups.Add(group)
                ribbon.Tabs.Add(tab)
                f.Controls.Add(ribbon)
                ' An input panel on a pane that is hidden once shown, as the panes "Ansicht" hides.
                Dim pane As New Panel()
                Dim inp As New C1.Win.C1InputPanel.C1InputPanel()
                inp.Items.Add(New C1.Win.C1InputPanel.InputTextBox With {.Name = "inptxtVersteckt"})
                pane.Controls.Add(inp)
                f.Controls.Add(pane)
                ' A grid without size on a pane never shown, as in a collapsed panel, gets no picture.
                Dim folded As New Panel With {.Visible = False}
                folded.Controls.Add(New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdLeer", .Size = Drawing.Size.Empty})
                f.Controls.Add(folded)
                f.Text = "Testfenster"
                f.Show()
                UI.Pump()
                ' The pane is hidden only after the form has been shown and pumped.
                pane.Visible = False
                ' Passing f as except keeps the wait from matching the program form itself; it
                ' clicks the WORD-Beschreibung button in the documenter's dialog.
                UI.WhenOpen(Function(d) UI.FindControl(Of Button)(d, Function(b) b.Text.StartsWith("WORD-Beschreibung")) IsNot Nothing,
                            Sub(d) UI.FindControl(Of Button)(d, Function(b) b.Text.StartsWith("WORD-Beschreibung")).PerformClick(), f)
                ' F10 must be handled by the form, which Key reports as True.
                Assert.True(f.Key(Keys.F10))
            End Using
            ' Single requires exactly one document to be written.
            Dim docx As String = Directory.GetFiles(Path.Combine(desk, "ccSmartDocumenter", "Output"), "*.docx").Single
            Assert.Contains("ProgramForm", Path.GetFileName(docx))
            ' A .docx file is a zip archive, and word/document.xml holds its body text.
            Using zip = ZipFile.OpenRead(docx), r As New StreamReader(zip.GetEntry("word/document.xml").Open())
                Dim xml As String = r.ReadToEnd
                Assert.Contains("Das ist das Ende der Dokumentation", xml)
                Assert.Contains("Rechnen", xml)
                Assert.Contains("inptxtVersteckt", xml)
                Assert.Contains("grdLeer", xml)
            End Using
            ' Waits up to 100 pumps for the opener script to run, since it may start after the
            ' document is written.
            For i = 1 To 100
                If File.Exists(opened) AndAlso File.ReadAllText(opened) <> "" Then Exit For
                UI.Pump()
            Next
            ' Trim removes the line break that echo adds.
            Assert.Equal(docx, File.ReadAllText(opened).Trim)
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", oldDesk)
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub DocumenterScriptsQuotedTipsAndHelpFileLines()
        Using f As New ProgramForm()
            Dim ribbon As New C1Ribbon()
            Dim tab As New RibbonTab With {.Text = "Start", .Name = "ribtabStart"}
            ribbon.Tabs.Add(tab)
            f.Controls.Add(ribbon)
            ' The tooltip text contains quotes, which the script must double.
            f.TooltipManager.SetToolTip(tab, "Zeigt ""Start""")
            f.Show()
            ' Made for a tooltip manager alone, the documenter shows its dialog as well.
            UI.WhenOpen(Function(d) UI.FindControl(Of Button)(d, Function(b) b.Text.StartsWith("WORD-Beschreibung")) IsNot Nothing, Sub(d) d.Close(), f)
            Dim managerOnly As New Elribex.Foundation.Controls.COne.ccSmartDocumenter(f.TooltipManager)
            ' This wait is set before the form-based documenter is made, because it too shows the
            ' dialog.
            UI.WhenOpen(Function(d) UI.FindControl(Of Button)(d, Function(b) b.Text.StartsWith("WORD-Beschreibung")) IsNot Nothing, Sub(d) d.Close(), f)
            Dim doc As New Elribex.Foundation.Controls.COne.ccSmartDocumenter(CType(f, Form))
            ' Zeigt "Start" becomes the VB literal "Zeigt ""Start""" inside a SetToolTip call on
            ' ribtabStart.
            Assert.Contains("SetToolTip(ribtabStart, ""Zeigt """"Start"""""")", doc.Script_Sub_SetToolTipsToClipboard(f))
            ' Help-file lines without a dictionary of files.
            Dim help As String = doc.Script_Sub_SetToolTipsToClipboard(f, False, True)
            Assert.StartsWith("Private Sub SetRTFHelpFiles()", help)
            ' Each line maps the control's name to "HelpOn" followed by that name.
            Assert.Contains("MyRTFFiles.Add(""ribtabStart"", ""HelpOnribtabStart"")", help)
        End Using
    End Sub

End Class
