' Shows the newest of a list of status messages in a ribbon status bar as a label, a progress bar,
' an icon and the form's cursor. Messages arrive through the MessageAddedOrChanged event of the
' StatusMessage field. The handler adds or removes them by their action flags, takes the last one
' as current and repaints. A stopwatch restarted after each repaint lets a message hold the bar
' for its alive time.
Imports System.Threading
Imports Elribex.Foundation.Basics
Imports C1.Win.Ribbon
Imports System.Runtime.InteropServices

Public Class cntStatusBarMessenger : Inherits CCBaseControl

    Private HaveMessage As Boolean = False
    Private CurrentMessage As StatusMessage

    ''' <summary>
    ''' Each icon value maps to a hidden ribbon button whose small image is copied onto the visible
    ''' status button.
    ''' </summary>
    Private StatusButtonImages As Dictionary(Of StatusMessageIcon, RibbonButton)

    Friend WithEvents StatusMessage As New StatusMessage
    Private Status As New List(Of StatusMessage)

    Private LastMessageChange As Integer
    ''' <summary>
    ''' Restarted at the end of every repaint, so it holds the time since the previous repaint.
    ''' </summary>
    Private Clock As New Stopwatch

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie alle Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        StatusButtonImages = New Dictionary(Of StatusMessageIcon, RibbonButton)
        StatusButtonImages.Add(StatusMessageIcon.Ready, imgbutReady)
        StatusButtonImages.Add(StatusMessageIcon.Busy, imgbutBusy)
        StatusButtonImages.Add(StatusMessageIcon.StopStatus, imgbutStop)
        StatusButtonImages.Add(StatusMessageIcon.AcceptInput, imgbutAcceptInput)
        StatusButtonImages.Add(StatusMessageIcon.Error, imgbutError)

    End Sub

    Public Sub RefreshStatusbar()
        If HaveMessage Then
            RefreshTextComponennts()
            RefreshProgressbar()
            RefreshIcon()
            RefreshCursor()
            ReactOnAliveTime()
        Else

            ' With no messages left every part is hidden; CurrentMessage still holds the last
            ' shown message but is not read here.
            txtStatusText.Visible = HaveMessage
            imgbutStatus.Visible = HaveMessage
            barProgress.Visible = HaveMessage
            lblMessage.Visible = HaveMessage
            lblStatusText.Visible = HaveMessage

        End If
        Me.Clock.Restart()
        Me.StatusBar.Refresh()
    End Sub

    Private Sub RefreshTextComponennts()
        If CurrentMessage.Message <> "" Then
            lblMessage.Text = CurrentMessage.Message
            lblMessage.Visible = True
        Else
            lblMessage.Visible = False
        End If

        ' The description goes to both the text box and the label, but only the label is shown.
        If CurrentMessage.Description <> "" Then
            txtStatusText.Text = CurrentMessage.Description
            txtStatusText.Visible = False
            lblStatusText.Visible = True
            lblStatusText.Text = CurrentMessage.Description
        Else
            txtStatusText.Visible = False
            lblStatusText.Visible = False
        End If
    End Sub

    Private Sub RefreshProgressbar()
        If (CurrentMessage.Action And StatusMessageAction.NewMessage) <> StatusMessageAction.None AndAlso _
          CurrentMessage.Progressbar.Valid Then
            barProgress.Maximum = CurrentMessage.Progressbar.Max
            barProgress.Minimum = CurrentMessage.Progressbar.Min
            ' Step is a fiftieth of the range, rounded to the nearest integer with ties to even: a
            ' range of 1000 gives 20, and a range of 75 gives 1.5, rounded to 2.
            barProgress.Step = CType((barProgress.Maximum - barProgress.Minimum) / 50.0, Integer)
        End If

        If (CurrentMessage.Action And StatusMessageAction.MessageChanged) <> StatusMessageAction.None Then
            ' If the value lies outside the bar's current range, the range is reloaded from the
            ' message and the value set again; a second failure propagates.
            Try
                barProgress.Value = CurrentMessage.ProgressbarValue
            Catch
                barProgress.Maximum = CurrentMessage.Progressbar.Max
                barProgress.Minimum = CurrentMessage.Progressbar.Min
                barProgress.Step = CType((barProgress.Maximum - barProgress.Minimum) / 50.0, Integer)
                barProgress.Value = CurrentMessage.ProgressbarValue
            End Try
        End If
        barProgress.Visible = CurrentMessage.ProgressVisible
    End Sub

    Private Sub RefreshCursor()
        Dim NewCursor As Cursor
        ' Only Hourglass gives the wait cursor; every other value, including NotSet, gives the
        ' default.
        Select Case CurrentMessage.Cursor
            Case StatusMessageCursor.Normal
                NewCursor = Cursors.Default
            Case StatusMessageCursor.NotSet
                NewCursor = Cursors.Default
            Case StatusMessageCursor.Hourglass
                NewCursor = Cursors.WaitCursor
            Case Else
                NewCursor = Cursors.Default
        End Select

        ' A messenger without a form (not yet placed, or its form closed) has no cursor to set.
        If Me.ParentForm IsNot Nothing AndAlso Me.ParentForm.Cursor <> NewCursor Then
            Me.ParentForm.Cursor = NewCursor
        End If
    End Sub

    Private Sub RefreshIcon()
        If CurrentMessage.Icon = StatusMessageIcon.None Then
            imgbutStatus.Visible = False
        Else
            imgbutStatus.Visible = True
            ' An icon value that is not among the five keys added in the constructor makes this
            ' lookup throw.
            imgbutStatus.SmallImage = DirectCast(StatusButtonImages(CurrentMessage.Icon), RibbonIconItem).SmallImage
        End If

    End Sub

    Private Sub ReactOnAliveTime()
        If CurrentMessage.KeepMessageAliveTime > 0 Then
            If CurrentMessage.KeepMessageAliveTime > Clock.ElapsedMilliseconds Then
                ' Blocks the calling thread for the rest of the alive time: with 500 ms alive time
                ' and 200 ms since the previous repaint, it sleeps 300 ms.
                Thread.Sleep(New TimeSpan(0, 0, 0, 0, CInt(CurrentMessage.KeepMessageAliveTime - Clock.ElapsedMilliseconds)))
            End If
        End If
    End Sub

    Private Sub StatusHandler(Meldung As StatusMessage) Handles StatusMessage.MessageAddedOrChanged
        If Meldung IsNot Nothing AndAlso Meldung.Action <> StatusMessageAction.None Then

            ' Action is a flag set, so a message carrying both NewMessage and Removed is added and
            ' removed in one call; a message added twice keeps two entries, and Remove takes out
            ' only the first.
            If Meldung.Action And StatusMessageAction.NewMessage Then
                Status.Add(Meldung)
            End If
            If Meldung.Action And StatusMessageAction.Removed OrElse
                Meldung.InValid Then
                Status.Remove(Meldung)
            End If

            HaveMessage = Status.Count > 0
            If HaveMessage Then
                ' The newest message is shown; removing it falls back to the one added before it.
                CurrentMessage = Status.Last
            End If

            RefreshStatusbar()
        End If
    End Sub

    Private _UserClickedOnIcon As Boolean = False
    Private Sub imgbutStatus_Click(sender As Object, e As EventArgs) Handles imgbutStatus.Click
        _UserClickedOnIcon = True
    End Sub
    ''' <summary>
    ''' Returns True once per latched click, then False until the next click.
    ''' </summary>
    Public ReadOnly Property UserClickedOnIcon As Boolean
        Get
            If _UserClickedOnIcon Then
                _UserClickedOnIcon = False
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class
