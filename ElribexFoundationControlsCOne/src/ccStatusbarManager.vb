' Builds a C1StatusBar inside a splitter panel and drives it through setters. The left pane holds
' a main status button followed by three progress levels, each made of a separator, a label and a
' bar. The right pane holds sub-status buttons and a track bar. SetToBusy and SetToReady change
' the main status and, when the panel sits on a ccBaseRibbonForm, switch the form's wait cursor,
' keeping the previous cursor in StartCursor between the two calls. Most setters call
' Application.DoEvents so the bar repaints during long work on the UI thread. GetLiveReporter
' hands these setters out as delegates.
Option Strict On

Imports C1.Win.Ribbon
Imports C1.Win.SuperTooltip
Imports Elribex.Foundation.Basics
Imports C1.Win.C1SplitContainer

Public Class ccStatusbarManager

    Private _Panel As C1SplitterPanel = Nothing
    Private MaxHolder As Integer = 3
    Private ccForm As ccBaseRibbonForm = Nothing
    ''' <summary>
    ''' Holds the cursor that was active before the first busy call so that SetToReady can restore
    ''' it.
    ''' </summary>
    Private StartCursor As Cursor = Cursors.Default
    Private WithEvents STB As C1StatusBar = Nothing
    ''' <summary>
    ''' Keys 1 to 3 are the progress levels that SetProgress accepts.
    ''' </summary>
    Private Holder As Dictionary(Of Integer, StatusHolder) = Nothing
    Private WithEvents LeftPaneButton As RibbonButton = Nothing
    Private WithEvents RightPaneButtonFirst As RibbonButton = Nothing
    Private WithEvents RightPaneButtonL As RibbonButton = Nothing
    Private WithEvents RightPaneButtonR As RibbonButton = Nothing
    Private RightPaneSlider As RibbonTrackBar = Nothing
    Private _Visible As Boolean = False
    Private _BlockCursorSettings As Boolean = False
    ''' <summary>
    ''' IsBusy compares images by reference, so these particular instances are what mark the main
    ''' status as busy or ready.
    ''' </summary>
    Private imgReady As System.Drawing.Image = My.Resources.Status_Ready_S
    Private imgBusy As System.Drawing.Image = My.Resources.Status_Busy_S
    Private imgCancel As System.Drawing.Image = My.Resources.Stop_SmallImage
    ''' <summary>
    ''' Set by a click on the main status button and cleared again when LeftButtonClicked is read.
    ''' </summary>
    Private _LeftButtonClicked As Boolean = False

    ''' <summary>
    ''' One progress level, whose three items are appended to the status bar's left pane in the
    ''' order separator, label, bar.
    ''' </summary>
    Private Class StatusHolder

        ''' <summary>
        ''' Counts SetProgress calls since the last visible update, which is used for throttling.
        ''' </summary>
        Public CallCount As Integer = 0
        ''' <summary>
        ''' Shared by every instance in the process, so item names stay unique even across several
        ''' managers; for example, a second manager's levels are numbered 4, 5 and 6.
        ''' </summary>
        Private Shared Index As Integer
        Public Seperator As RibbonSeparator = Nothing
        Public Label As RibbonLabel = Nothing
        Public Bar As RibbonProgressBar = Nothing
        Private _Visible As Boolean = False

        Public Sub New(ByVal StatusBar As C1StatusBar)
            Index += 1
            Dim ItemTag As String = "StatusHolder" & Index.ToString

            Seperator = New RibbonSeparator
            With Seperator
                .Name = ItemTag & "Seperator"
            End With
            StatusBar.LeftPaneItems.Add(Seperator)

            Label = New RibbonLabel
            With Label
                .Name = ItemTag & "Label"
            End With
            StatusBar.LeftPaneItems.Add(Label)

            Bar = New RibbonProgressBar
            With Bar
                .Name = ItemTag & "Bar"
            End With
            StatusBar.LeftPaneItems.Add(Bar)
        End Sub

        ''' <summary>
        ''' When asked to show, the label appears only if it has text and the bar only if its
        ''' minimum and maximum differ. The separator appears if either of them is shown.
        ''' </summary>
        Public Sub SetVisible(ByVal Visible As Boolean)

            ' Once the label is disposed the level is left untouched.
            If Label.IsDisposed Then Exit Sub

            _Visible = Visible
            If _Visible = True Then
                If Label.Text <> "" Then
                    Label.Visible = True
                Else
                    Label.Visible = False
                End If

                If Bar.Maximum = Bar.Minimum Then
                    Bar.Visible = False
                Else
                    Bar.Visible = True
                End If

                If Bar.Visible = True OrElse Label.Visible = True Then
                    Seperator.Visible = True
                Else
                    Seperator.Visible = False
                End If
            Else
                Seperator.Visible = False
                Label.Visible = False
                Bar.Visible = False
            End If

        End Sub

    End Class

#Region "Properties"

    Public Property BlockCursorSettings As Boolean
        Get
            Return _BlockCursorSettings
        End Get
        Set(value As Boolean)
            _BlockCursorSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this resets the flag, so one click followed by two reads yields True and then False.
    ''' </summary>
    Public ReadOnly Property LeftButtonClicked As Boolean
        Get
            Dim Ret As Boolean = _LeftButtonClicked
            _LeftButtonClicked = False
            Return Ret
        End Get
    End Property


    Public ReadOnly Property Panel() As C1SplitterPanel
        Get
            Return _Panel
        End Get
    End Property

    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
            STB.Visible = _Visible
            ' The main status button is made visible whatever value is assigned.
            CType(LeftPaneButton, RibbonItem).Visible = True
            ForceRefresh()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' DoEvents processes all pending window messages, so other event handlers can run re-entrantly
    ''' inside any setter that calls this.
    ''' </summary>
    Private Sub ForceRefresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Erstellt eine neue Statusleiste im angegebenen Panel
    ''' </summary>
    Public Sub New(ByVal Panel As C1SplitterPanel)
        ' With no panel, Init never runs, and the status bar, the levels and all buttons stay
        ' Nothing.
        If Panel Is Nothing Then Exit Sub
        _Panel = Panel
        Init()
        ForceRefresh()
    End Sub

    Private Sub Init()
        STB = New C1StatusBar
        With STB
            .Name = "stbForm"
            .Dock = DockStyle.Fill
        End With
        ' The form is looked up only once, here; if the panel is not yet on a ccBaseRibbonForm,
        ' cursor handling and the GetLiveReporter wiring stay disabled for good.
        If _Panel.FindForm IsNot Nothing Then
            ccForm = TryCast(_Panel.FindForm, ccBaseRibbonForm)
            If ccForm IsNot Nothing Then
            End If
        End If
        ' The order in which items are added fixes their on-screen order: the main button first,
        ' then levels 1 to 3 on the left, and on the right the first button, then L, R and the
        ' slider.
        LeftPaneButton = New RibbonButton
        With CType(LeftPaneButton, RibbonItem)
            .Name = "LeftButton"
        End With
        STB.LeftPaneItems.Add(LeftPaneButton)

        Holder = New Dictionary(Of Integer, StatusHolder)
        For i As Integer = 1 To 3
            Holder.Add(i, New StatusHolder(STB))
        Next

        RightPaneButtonFirst = New RibbonButton
        With CType(RightPaneButtonFirst, RibbonItem)
            .Name = "RightButtonFirst"
            CType(RightPaneButtonFirst, RibbonIconItem).TextImageRelation = TextImageRelation.ImageBeforeText
        End With
        STB.RightPaneItems.Add(RightPaneButtonFirst)


        RightPaneButtonL = New RibbonButton
        With CType(RightPaneButtonL, RibbonItem)
            .Name = "RightButtonL"
            CType(RightPaneButtonL, RibbonIconItem).TextImageRelation = TextImageRelation.ImageBeforeText
        End With
        STB.RightPaneItems.Add(RightPaneButtonL)

        RightPaneButtonR = New RibbonButton
        With CType(RightPaneButtonR, RibbonItem)
            .Name = "RightButtonR"
        End With
        STB.RightPaneItems.Add(RightPaneButtonR)

        RightPaneSlider = New RibbonTrackBar
        With CType(RightPaneSlider, RibbonItem)
            .Name = "RightTrackBar"
        End With
        STB.RightPaneItems.Add(RightPaneSlider)

        With _Panel
            .Controls.Add(STB)
        End With
    End Sub


#Region "Setter"

    ''' <summary>
    ''' Kennzeichnet die Anwendung als beschäftigt
    ''' </summary>
    Public Sub SetToBusy(ByVal DoingWhatContext As String, Optional MakeStopable As Boolean = False)

        ' A repeated busy call for the same context returns early, so the progress levels are not
        ' hidden again and the main status is not reset.
        If IsBusy(DoingWhatContext) Then Exit Sub

        If ccForm IsNot Nothing Then
            If Me._BlockCursorSettings = False Then
                ' The cursor is captured only when it is not already the wait cursor, so chained
                ' busy calls with different contexts still keep the original cursor for
                ' SetToReady.
                If ccForm.Cursor IsNot Cursors.WaitCursor Then
                    StartCursor = ccForm.Cursor
                End If
                ccForm.UseWaitCursor = True
                ccForm.Cursor = Cursors.WaitCursor
            End If
        End If

        For Each X As StatusHolder In Holder.Values
            X.SetVisible(False)
        Next

        ' A stoppable task gets the cancel image instead of the busy image, and IsBusy counts both
        ' as busy.
        If MakeStopable Then
            SetMainStatus(DoingWhatContext, imgCancel)
        Else
            SetMainStatus(DoingWhatContext, imgBusy)
        End If
        ForceRefresh()

    End Sub

    ''' <summary>
    ''' Reports wheater the Application is busy with the given Context or not
    ''' </summary>
    Private Function IsBusy(ByVal Context As String) As Boolean
        ' This returns True only when the main button's text equals the context and its image is
        ' exactly the busy or the cancel instance.
        Dim R As Boolean = False
        If Not LeftPaneButton.IsDisposed Then
            If LeftPaneButton.Text = Context Then
                If CType(LeftPaneButton, RibbonIconItem).SmallImage Is imgBusy OrElse CType(LeftPaneButton, RibbonIconItem).SmallImage Is imgCancel Then
                    R = True
                End If
            End If
        End If
        Return R
    End Function

    ''' <summary>
    ''' Manuell eine Meldung im Statusfenster setzen
    ''' </summary>
    Public Sub SetToReady()

        ' Ready clears all progress levels and the main status, and it does this even when cursor
        ' handling is blocked.
        For Each X As StatusHolder In Holder.Values
            X.SetVisible(False)
        Next

        SetMainStatus("Bereit", imgReady, False)

        ' When cursor settings are blocked, the cursor stays as it is and StartCursor keeps its
        ' captured value.
        If Me._BlockCursorSettings Then Exit Sub

        If ccForm IsNot Nothing Then
            ccForm.UseWaitCursor = False
            ccForm.Cursor = StartCursor
            ' StartCursor is reset so that the next SetToBusy captures a fresh cursor.
            StartCursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Manuell eine Fortschrittsmeldung setzen
    ''' </summary>
    ''' <param name="Text">Text des Status</param>
    ''' <param name="BarValue">Wert der Progressbar</param>
    ''' <param name="BarMin">Minimum der Progressbar</param>
    ''' <param name="BarMax">Maximum der Progressbar</param>
    ''' <param name="ProgressLevel">In welcher Ebene soll die Statusbar gesetzt werden? (1-3)</param>
    ''' <param name="ShowIntervall">Nicht jedesmal anzeigen, sondern nur jeden X-ten Anruf, damit Performance gewahrt bleibt.
    ''' Für eine komplett neue Zählung muss 0 angegeben werden.</param>
    Public Sub SetProgress(ByVal Text As String, ByVal BarValue As Integer, ByVal BarMin As Integer, ByVal BarMax As Integer, Optional ByVal ProgressLevel As Integer = 1, Optional ByVal ShowIntervall As Integer = 0)

        ' Levels outside 1 to 3 are silently ignored.
        If Not Holder.ContainsKey(ProgressLevel) Then Exit Sub

        Dim CurrentHolder As StatusHolder = Holder.Item(ProgressLevel)

        With CurrentHolder
            ' An interval of 0 resets the counter and updates on every call. With an interval of
            ' 10, calls 1 to 9 only count, the 10th call updates the display, and the count then
            ' restarts at 0.
            If ShowIntervall = 0 Then
                ShowIntervall = 1 'Anzeigemodulo
                .CallCount = 0
            End If
            .CallCount += 1
            'Intervall berücksichtigen
            If .CallCount >= ShowIntervall Then
                If Not CurrentHolder.Label.IsDisposed Then
                    If CurrentHolder.Label.Text Is Nothing Then
                        'Label besteht nicht, nicht korrekt dispossed
                        Exit Sub
                    End If
                    If .Label.Text <> Text Then .Label.Text = Text
                    ' Equal bounds mean "no bar". Zeroing them makes SetVisible hide the bar, so
                    ' only the text shows.
                    If BarMin <> BarMax Then
                        If .Bar.Minimum <> BarMin Then .Bar.Minimum = BarMin
                        If .Bar.Maximum <> BarMax Then .Bar.Maximum = BarMax
                        ' A value outside the new range is ignored and the bar keeps its previous
                        ' value.
                        If .Bar.Value <> BarValue AndAlso BarValue >= BarMin AndAlso BarValue <= BarMax Then .Bar.Value = BarValue
                    Else
                        .Bar.Minimum = 0
                        .Bar.Maximum = 0
                        .Bar.Value = 0
                    End If
                    CurrentHolder.SetVisible(True)
                    .CallCount = 0
                    ForceRefresh()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Applikationshauptstatus setzen
    ''' </summary>
    ''' <param name="Text">Text des Status</param>
    ''' <param name="Image">Zu setzendes Image</param>
    Public Sub SetMainStatus(ByVal Text As String, ByVal Image As System.Drawing.Image, Optional ByVal KeepImage As Boolean = False)
        ' The text, and the image unless KeepImage is set, are always assigned, but the repaint
        ' happens only if one of them actually changed.
        Dim IsChanged As Boolean = False

        If Not LeftPaneButton.IsDisposed Then
            If LeftPaneButton.Text <> Text Then IsChanged = True
            If KeepImage = False Then
                If Image IsNot CType(LeftPaneButton, RibbonIconItem).SmallImage Then IsChanged = True
            End If
            LeftPaneButton.Text = Text
            If KeepImage = False Then CType(LeftPaneButton, RibbonIconItem).SmallImage = Image
            If IsChanged Then ForceRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Diese statischen label werden unter der Maininfo angezeigt
    ''' </summary>
    Public Sub SetSubStatusLeftPreText(ByVal Text As String, ByVal Image As System.Drawing.Image, Optional ByVal KeepImage As Boolean = False)

        RightPaneButtonFirst.Text = Text
        If KeepImage = False Then CType(RightPaneButtonFirst, RibbonIconItem).SmallImage = Image

        ' The button stays visible while it has text or an image; with KeepImage the existing
        ' image counts.
        CType(RightPaneButtonFirst, RibbonItem).Visible = (Text <> "" OrElse CType(RightPaneButtonFirst, RibbonIconItem).SmallImage IsNot Nothing)
        ForceRefresh()

    End Sub


    ''' <summary>
    ''' Diese statischen label werden rechts unten in der kleinen Statusbar angezeigt
    ''' </summary>
    Public Function GetSubStatusLeft() As String
        ' Returns the text of the right pane's L button.
        Return RightPaneButtonL.Text
    End Function

    ''' <summary>
    ''' Diese statische Labels werden rechts unten in der kleinen Statusbar angezeigt
    ''' </summary>
    Public Function GetSubStatusRight() As String
        Return RightPaneButtonR.Text
    End Function

    ''' <summary>
    ''' Diese statischen label werden rechts unten in der kleinen Statusbar angezeigt
    ''' </summary>
    Public Sub SetSubStatusLeft(ByVal Text As String, ByVal Image As System.Drawing.Image, Optional ByVal KeepImage As Boolean = False)
        If RightPaneButtonL.IsDisposed Then Exit Sub
        RightPaneButtonL.Text = Text
        If KeepImage = False Then CType(RightPaneButtonL, RibbonIconItem).SmallImage = Image
        ' With KeepImage, an image set earlier keeps the button visible even if the text is empty.
        CType(RightPaneButtonL, RibbonItem).Visible = (Text <> "" OrElse CType(RightPaneButtonL, RibbonIconItem).SmallImage IsNot Nothing)
        ForceRefresh()
    End Sub

    ''' <summary>
    ''' Diese statischen label werden rechts unten in der kleinen Statusbar angezeigt
    ''' </summary>
    Public Sub SetSubStatusRight(ByVal Text As String, ByVal Image As System.Drawing.Image, Optional ByVal KeepImage As Boolean = False)
        If RightPaneButtonR.IsDisposed Then Exit Sub
        RightPaneButtonR.Text = Text
        If KeepImage = False Then CType(RightPaneButtonR, RibbonIconItem).SmallImage = Image
        ' Same visibility rule as the L button, applied to the R button.
        CType(RightPaneButtonR, RibbonItem).Visible = (Text <> "" OrElse CType(RightPaneButtonR, RibbonIconItem).SmallImage IsNot Nothing)
        ForceRefresh()
    End Sub


    ''' <summary>
    ''' The delegates are wired only when a ccBaseRibbonForm was found in Init; otherwise the
    ''' reporter is returned with no actions set.
    ''' </summary>
    Public Function GetLiveReporter() As LiveReporter
        Dim L As New Basics.LiveReporter

        If ccForm IsNot Nothing Then
            With L
                .ActionProgress = AddressOf SetProgress
                .ActionReady = AddressOf SetToReady
                .ActionBusy = AddressOf SetToBusy
                .ActionMainStatus = AddressOf SetMainStatus
                .ActionSubStatusLeft = AddressOf SetSubStatusLeft
                .ActionSubStatusRight = AddressOf SetSubStatusRight
            End With
        End If

        Return L
    End Function

#End Region

    ''' <summary>
    ''' Only records the click; callers poll LeftButtonClicked to consume it.
    ''' </summary>
    Private Sub LeftPaneButton_Click(sender As Object, e As System.EventArgs) Handles LeftPaneButton.Click
        _LeftButtonClicked = True
    End Sub
End Class
