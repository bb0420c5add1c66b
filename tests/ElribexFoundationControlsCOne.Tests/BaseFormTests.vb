Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1SplitContainer
Imports Elribex.Foundation.Controls.COne
Imports Xunit

''' <summary>A program form as the program makes one: derived from the base form, keys through ProcessSpecialKeys.</summary>
Public Class ProgramForm
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Split, with its two panels, is added only in splitter mode, and Knob only otherwise. So
    ''' tests that aim at Knob use the constructor without arguments.
    ''' </summary>
    Public ReadOnly Split As New C1SplitContainer With {.Dock = DockStyle.Fill}
    Public ReadOnly LeftPanel As New C1SplitterPanel With {.Name = "pnlLeft", .Width = 120}
    ''' <summary>
    ''' The 30-pixel bottom panel is the one the status bar is added to.
    ''' </summary>
    Public ReadOnly BottomPanel As New C1SplitterPanel With {.Name = "pnlStatus", .Dock = PanelDockStyle.Bottom, .Height = 30}
    ''' <summary>
    ''' Knob covers (10, 10) to (90, 40), and the tests place the cursor at (20, 15) inside it.
    ''' </summary>
    Public ReadOnly Knob As New Button With {.Name = "butKnob", .Text = "Knopf", .Location = New Point(10, 10), .Size = New Size(80, 30)}

    Public Sub New(Optional withSplitter As Boolean = False)
        If withSplitter Then
            Split.Panels.Add(LeftPanel)
            Split.Panels.Add(BottomPanel)
            Controls.Add(Split)
        Else
            Controls.Add(Knob)
        End If
    End Sub

    Public Function Ask(prompt As String, buttons As MsgBoxStyle) As MsgBoxResult
        ' Every prompt from Ask uses the title "Frage".
        Return MSGBox(prompt, buttons, "Frage")
    End Function

    ''' <summary>
    ''' Keys go to ProcessSpecialKeys first. True means handled and skips the normal command-key
    ''' processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If ProcessSpecialKeys(msg, keyData) Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Calls ProcessSpecialKeys directly with a message that carries only the form handle, so tests
    ''' need no real key press. Reading Handle creates the window if it does not exist yet.
    ''' </summary>
    Public Function Key(keyData As Keys) As Boolean
        Dim m As New Message With {.HWnd = Handle}
        Return ProcessSpecialKeys(m, keyData)
    End Function

    ''' <summary>
    ''' Tips and the members below expose protected base-form members to the tests unchanged.
    ''' </summary>
    Public Property Tips As Boolean
        Get
            Return ToolTipsActive
        End Get
        Set(value As Boolean)
            ToolTipsActive = value
        End Set
    End Property
    Public Sub Tip(c As Control, text As String)
        SetToolTip(c, text)
    End Sub
    Public Sub Theme(name As String)
        SetVisualStyle(name, False, True)
    End Sub
    Public Sub Wait(text As String, ms As Integer)
        ShowWaitMessage(text, ms)
    End Sub
    Public Sub EndWait()
        HideWaitMessage()
    End Sub
    Public Sub WithStatusbar()
        AddStatusbar(BottomPanel)
    End Sub
    Public Sub Report(number As Integer)
        ' Reports the same number both as a message and as an error, with empty text.
        ThrowMessage("", number)
        ThrowError("", number)
    End Sub
    Public Sub Progress(text As String, value As Integer)
        ReportProgress(1, text, value, 0, 100, 0)
    End Sub
    Public Sub Images(item As Object, large As Image, small As Image)
        SetImage(item, large, small)
    End Sub
End Class

''' <summary>
''' Tests in the same xUnit collection run one after another, which the shared message-box and
''' clipboard handling needs.
''' </summary>
<Collection("UI")>
Public Class BaseFormTests
    Inherits UITest

    ''' <summary>Runs action once a message box is open, handing over its texts, then clicks OK.</summary>
    Private Shared Function ReadAndConfirm() As List(Of String)
        ' The list fills only once the box opens, so the caller must register before pressing the
        ' key that opens it.
        Dim texts As New List(Of String)
        ' A form with an OK button is taken to be the message box.
        UI.WhenOpen(Function(f) UI.FindControl(Of Button)(f, Function(b) b.Text = "OK") IsNot Nothing,
                    Sub(f)
                        ' The predicate returns False, so no label counts as found, and each label
                        ' visited adds its text.
                        UI.FindControl(Of Label)(f, Function(l)
                                                        texts.Add(l.Text)
                                                        Return False
                                                    End Function)
                        UI.FindControl(Of Button)(f, Function(b) b.Text = "OK").PerformClick()
                    End Sub)
        Return texts
    End Function

    <Fact>
    Public Sub MessageBoxReturnsTheClickedButton()
        Using f As New ProgramForm()
            Assert.NotNull(f.Icon)
            f.Show()
            ' The click must be armed before Ask, because MSGBox blocks until a button is pressed.
            UI.ClickWhenOpen("No")
            Assert.Equal(MsgBoxResult.No, f.Ask("Weiter?", MsgBoxStyle.YesNo))
        End Using
    End Sub

    <Theory>
    <InlineData(Keys.F2)>
    <InlineData(Keys.F9)>
    Public Sub FunctionKeysF2ToF9ShowTheKeyList(key As Keys)
        Using f As New ProgramForm()
            f.Show()
            Dim texts = ReadAndConfirm()
            ' F2 to F9 show the key list but return False, so the key is still passed on.
            Assert.False(f.Key(key))
            Assert.Contains(texts, Function(t) t.Contains("Liste der hinterlegten Funktionstasten") AndAlso t.Contains("F10"))
        End Using
    End Sub

    <Fact>
    Public Sub ShiftF1SwitchesTheTooltipsOffAndOn()
        Using f As New ProgramForm()
            f.Show()
            Dim before As Boolean = f.Tips
            ' Shift+F1 is handled, and each press flips the setting, so two presses restore it.
            Assert.True(f.Key(Keys.F1 Or Keys.Shift))
            Assert.Equal(Not before, f.Tips)
            Assert.True(f.Key(Keys.F1 Or Keys.Shift))
            Assert.Equal(before, f.Tips)
        End Using
    End Sub

    <Fact>
    Public Sub AltF1ShowsTheTooltipOfTheControlUnderTheMouse()
        Using f As New ProgramForm()
            f.Show()
            f.Tip(f.Knob, "Startet die Berechnung.")
            UI.Pump()
            ' The form is moved to a fixed place before the cursor is set over Knob.
            f.Location = New Point(100, 100)
            UI.Pump()
            Cursor.Position = f.Knob.PointToScreen(New Point(20, 15))
            UI.Pump()
            Dim texts = ReadAndConfirm()
            ' Alt+F1 shows the tip in a message box and reports the key as handled.
            Assert.True(f.Key(Keys.F1 Or Keys.Alt))
            Assert.Contains("Startet die Berechnung.", texts)
        End Using
    End Sub

    <Fact>
    Public Sub TooltipManagerExportsAndReadsItsTexts()
        ' The form is never shown, so the tooltip manager must work without a window.
        Using f As New ProgramForm() With {.Name = "Rechner"}
            f.Tip(f.Knob, "Startet die Berechnung.")
            Dim tab As New C1.Win.Ribbon.RibbonTab With {.Name = "ribtabStart"}
            Dim group As New C1.Win.Ribbon.RibbonGroup With {.Name = "ribgrpRechnen"}
            Dim copy As New C1.Win.Ribbon.RibbonGroup With {.Name = "ribgrpKopie"}
            With f.TooltipManager
                .SetToolTip(tab, "Die Startseite")
                .SetToolTip(group, "Rechnen", "Einstellungen")
                ' The copied group is given the group object itself rather than a text.
                .SetToolTip(copy, group)
                ' Rows are tab separated as name, text and tip. The ribbon tab row has an empty
                ' text field, which gives the two tabs.
                .CopyToolTipsToClipboard("Kopf", "")
                Dim text As String = Clipboard.GetText()
                Assert.Contains("Name der Form: Rechner", text)
                Assert.Contains("butKnob" & vbTab & "Knopf" & vbTab & "Startet die Berechnung.", text)
                Assert.Contains("ribtabStart" & vbTab & vbTab & "Die Startseite", text)
                ' The group's own tip, and no launcher tip for a copied group.
                Assert.Equal("Rechnen", .GetToolTip(group, TooltipSource.Control))
                Assert.Equal("", .GetToolTip(copy, TooltipSource.TooltipManager, True))
                .IncludeControlNameInTipps = True
                ' With the switch on, a tip is prefixed with the control name and ": ".
                Assert.Equal("butKnob: Startet die Berechnung.", .GetToolTip("butKnob"))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub AltF11ShowsTheControlNameInTheTitleForAWhile()
        Using f As New ProgramForm()
            f.Text = "Programm"
            f.Show()
            UI.Pump()
            f.Location = New Point(100, 100)
            UI.Pump()
            Cursor.Position = f.Knob.PointToScreen(New Point(20, 15))
            UI.Pump()
            Dim seen As String = Nothing
            ' This 500 ms timer ticks while Key is still running, so it reads the title during the
            ' display. After Key returns, the title must be back to "Programm".
            Dim t As New Timer With {.Interval = 500}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   seen = f.Text
                               End Sub
            t.Start()
            Assert.True(f.Key(Keys.F11 Or Keys.Alt))
            Assert.Contains("butKnob", seen)
            Assert.Equal("Programm", f.Text)
        End Using
    End Sub

    ''' <summary>Runs in a program of its own (the help needs the program's entry assembly): F12 on a form.</summary>
    Public Shared Sub F12Probe()
        Using f As New ProgramForm()
            f.Show()
            ' Prints the key result and the background colour for the calling test to search in
            ' the output.
            Console.WriteLine("F12=" & f.Key(Keys.F12) & " back=" & f.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub F12AsksForHelpInTheHelpDesign()
        ' RunAsProgram runs F12Probe as a separate program and returns its console output.
        Dim output As String = UI.RunAsProgram(GetType(BaseFormTests).GetMethod("F12Probe"))
        ' No help file on this machine (and the help servers are this machine): the key is passed
        ' on, and the form has the help design.
        Assert.Contains("F12=False back=" & Color.FromArgb(214, 219, 233).ToArgb, output)
    End Sub

    <Fact>
    Public Sub ThemeGoesToAllOpenForms()
        Using a As New ProgramForm(), b As New ProgramForm()
            a.Show() : b.Show()
            a.Theme("Office2016Black")
            ' The theme set on a also reaches b.
            Assert.Equal(Color.FromArgb(37, 37, 37).ToArgb, b.BackColor.ToArgb)
            ' An unknown theme changes nothing.
            a.Theme("Dreaming")
            Assert.Equal(Color.FromArgb(37, 37, 37).ToArgb, a.BackColor.ToArgb)
            ' The application theme re-themes every form and is remembered as its theme name.
            C1.Win.C1Themes.C1ThemeController.ApplicationTheme = "VS2013Green"
            Assert.Equal("VS2013Green", a.Themename)
            Assert.Equal(Color.FromArgb(224, 238, 224).ToArgb, b.BackColor.ToArgb)
            ' Resetting ApplicationTheme keeps the theme from carrying into later tests.
            C1.Win.C1Themes.C1ThemeController.ApplicationTheme = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub WindowAndSplitterSizeAreKeptAcrossARestart()
        ' Both forms share the Name "KeepSizeForm", and the second one gets back what the first
        ' one had.
        Dim first As New ProgramForm(True) With {.Name = "KeepSizeForm", .StartPosition = FormStartPosition.Manual}
        first.Show()
        ' The manual start position keeps the bounds set here from being moved.
        first.DesktopBounds = New Rectangle(40, 30, 640, 420)
        first.LeftPanel.MinWidth = 77
        first.LeftPanel.Width = 150
        UI.Pump()
        ' The width is read after layout, since the panel may not end up at exactly 150.
        Dim width As Integer = first.LeftPanel.Width
        first.Close()
        Using second As New ProgramForm(True) With {.Name = "KeepSizeForm", .StartPosition = FormStartPosition.Manual}
            second.Show()
            UI.Pump()
            ' The window size 640 x 420 comes back after the restart.
            Assert.Equal(New Size(640, 420), second.Size)
            Assert.Equal(77, second.LeftPanel.MinWidth)
            Assert.Equal(width, second.LeftPanel.Width)
        End Using
    End Sub

    <Fact>
    Public Sub RibbonItemKeepsBothOfItsTwoImages()
        Using f As New ProgramForm(), large As New Bitmap(32, 32), small As New Bitmap(16, 16)
            Dim button As New C1.Win.Ribbon.RibbonButton()
            f.Images(button, large, small)
            ' Assert.Same shows that the item holds the very image instances passed in.
            Assert.Same(large, button.LargeImage)
            Assert.Same(small, button.SmallImage)
        End Using
    End Sub

    <Fact>
    Public Sub WaitBoxShowsAndHides()
        Using f As New ProgramForm()
            f.Show()
            ' With -1, the box stays open until EndWait.
            f.Wait("Bitte warten", -1)
            Dim waiter = Application.OpenForms.OfType(Of WaiterMessage).SingleOrDefault
            Assert.NotNull(waiter)
            Assert.Equal("Bitte warten", waiter.Message)
            f.EndWait()
            Assert.Empty(Application.OpenForms.OfType(Of WaiterMessage))
            ' With a time, the box goes by itself.
            f.Wait("Kurz", 200)
            Assert.Single(Application.OpenForms.OfType(Of WaiterMessage))
            ' Relies on 600 DoEvents passes lasting longer than 200 ms, so that the box's own
            ' timeout can close it.
            UI.Pump(600)
            Assert.Empty(Application.OpenForms.OfType(Of WaiterMessage))
        End Using
    End Sub

    <Fact>
    Public Sub StatusbarShowsProgressAndReportsTheCancelClick()
        Using f As New ProgramForm(True)
            f.Show()
            f.WithStatusbar()
            f.Progress("Lesen", 30)
            ' Only the visible progress bar counts.
            Dim bar = UI.FindControl(Of ProgressBar)(f.BottomPanel, Function(p) p.Visible)
            Assert.NotNull(bar)
            Assert.Equal(30, bar.Value)
            Assert.NotNull(UI.FindControl(Of Control)(f.BottomPanel, Function(c) c.Text = "Lesen"))
            ' In busy mode, the status bar shows a button labelled with the given text.
            f.StatusManager.SetToBusy("Rechnen", True)
            UI.Pump()
            Dim cancel = UI.FindControl(Of Button)(f.BottomPanel, Function(b) b.Text = "Rechnen")
            UI.Click(cancel)
            ' LeftButtonClicked is True once after the click, and the next read gives False.
            Assert.True(f.StatusManager.LeftButtonClicked)
            Assert.False(f.StatusManager.LeftButtonClicked)
            ' The right pane holds each of its items once, the track bar as well.
            Dim right = UI.FindControl(Of C1.Win.Ribbon.C1StatusBar)(f.BottomPanel, Function(s) True).RightPaneItems.Cast(Of C1.Win.Ribbon.RibbonItem)
            Assert.Single(right, Function(i) i.Name = "RightButtonR")
            Assert.Contains(right, Function(i) i.Name = "RightTrackBar")
        End Using
    End Sub

End Class

''' <summary>A program form that hands its grids, charts and ribbon number boxes their context menus.</summary>
Public Class MenuForm
    Inherits ProgramForm
    Public Sub AddMenus()
        ' Exposes the protected FinalizeControl, which gives the grids, charts and ribbon number
        ' boxes their context menus.
        FinalizeControl()
    End Sub
End Class
