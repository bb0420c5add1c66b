' Wraps C1TaskDialog so that calls written like MsgBox produce a uniformly styled task dialog. A
' call goes through four steps: SetStandards sets the fixed look and footer, Content and
' MainInstruction take the prompt and title, TranslateMSGBoxButtons turns the MsgBoxStyle bits
' into buttons, icon and default button, and ShowIt shows the dialog modally. ShowIt then maps the
' TaskDialogResult back to a MsgBoxResult. A positive _DialogDuration makes ShowIt enable the task
' dialog timer, and the TimerTick handler closes the dialog once the counted time passes that
' duration.
Imports Elribex.Foundation.Controls.COne
Imports System.Windows.Forms
Imports C1.Win.C1Win7Pack
Namespace Global.Elribex.Foundation.Controls
Namespace COne
Public Class ccMSGBox
    Inherits C1TaskDialog

    ''' <summary>
    ''' Set from the style bits in TranslateMSGBoxButtons.
    ''' </summary>
    Private ApplicationModal As Boolean = False
    Private SystemModal As Boolean = False


    Private IsMSGBox As Boolean = False
    ''' <summary>
    ''' Working copy of the caller's style. TranslateMSGBoxButtons reads its bits, and
    ''' MSGBoxButtonsOriginal keeps the style exactly as passed.
    ''' </summary>
    Private MSGBoxButtons As MsgBoxStyle = MsgBoxStyle.OkOnly
    Private MSGBoxButtonsOriginal As MsgBoxStyle = MsgBoxStyle.OkOnly
    ''' <summary>
    ''' Raw result of MyBase.Show, kept next to its MsgBoxResult translation.
    ''' </summary>
    Private Result As TaskDialogResult = 0
    Private MSGBoxResult As MsgBoxResult = MsgBoxResult.Abort

    ''' <summary>
    ''' Zero or less means no timer. Otherwise it is the time in milliseconds after which TimerTick
    ''' closes the dialog. DurationVisible counts the time elapsed so far.
    ''' </summary>
    Private _DialogDuration As Integer = 0
    Private DurationVisible As Integer = 0

    ' *************************************************************************************************
    ' Aufruf von Meldungen in einheitlicher Manier
    ' *************************************************************************************************



    Public Sub New()

        MyBase.New()
        SetStandards()
    End Sub

    ''' <summary>
    ''' This constructor configures the dialog and shows it at once, so the New call itself blocks
    ''' until the user answers.
    ''' </summary>
    Private Sub New(Prompt As String,
                   Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly,
                   Optional Title As String = "", Optional MoreDetails As String = "")

        SetStandards()
        IsMSGBox = True
        Me.MainInstruction = Title.ToString()
        MSGBoxButtons = Buttons
        MSGBoxButtonsOriginal = Buttons
        Me.Content = Prompt
        Me.ExpandedInformation = MoreDetails
        TranslateMSGBoxButtons()
        ShowIt()
    End Sub


    ''' <summary>
    ''' Meldung als MSGBox analog zu Microsoft
    ''' </summary>
    ''' <param name="Prompt"></param>
    ''' <param name="Buttons"></param>
    ''' <param name="Title"></param>
    ''' <param name="MoreDetails"></param>
    ''' <param name="FooterText"></param>
    ''' <param name="DialogOwner"></param>
    ''' <returns>MsgBoxResult</returns>
    Public Shared Function MSGBox(Prompt As Object,
                                  Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly,
                                  Optional Title As Object = Nothing,
                                  Optional MoreDetails As String = "",
                                  Optional FooterText As String = "",
                                  Optional ByVal DialogOwner As IWin32Window = Nothing) As MsgBoxResult

        ' A Nothing prompt shows no dialog at all and returns Ignore.
        If IsNothing(Prompt) Then
            Return MsgBoxResult.Ignore
        End If
        ' Each call builds its own instance, so the state of one message never carries over to the
        ' next.
        Dim NewMSGBox As New ccMSGBox
        NewMSGBox.SetStandards(FooterText)
        NewMSGBox.IsMSGBox = True
        If Prompt Is Nothing Then
            NewMSGBox.Content = ""
        Else
            NewMSGBox.Content = Prompt.ToString
        End If

        ' A Nothing title clears the "Benutzerinformation" default set by SetStandards, leaving no
        ' main instruction.
        If Title Is Nothing Then
            NewMSGBox.MainInstruction = ""
        Else
            NewMSGBox.MainInstruction = Title.ToString()
        End If
        NewMSGBox.MSGBoxButtons = Buttons Or MsgBoxStyle.OkOnly
        NewMSGBox.Content = Prompt.ToString
        NewMSGBox.ExpandedInformation = MoreDetails
        NewMSGBox.TranslateMSGBoxButtons()

        NewMSGBox.ShowIt(DialogOwner)
        ' MSGBoxResult is filled by ShowIt after the dialog has closed.
        Return NewMSGBox.MSGBoxResult
    End Function


    ''' <summary>
    ''' Zeigt einen MSGBox-ähnlichen Dialog, der nach einer Zeit von muss mit Parameter
    ''' </summary>
    ''' <param name="DurationInMilliSeconds">Zeitdauer; idealerweise zwei Sekunden, mindestens eine halbe Sekunde</param>
    ''' <param name="DialogOwner">Owner-Formular, sofern vorhanden</param>
    Public Function ShowWithTimer(Optional ByVal DurationInMilliSeconds As Integer = 0,
                                  Optional ByVal DialogOwner As IWin32Window = Nothing) As MsgBoxResult

        ' The argument replaces any value set through DialogDuration, so calling ShowWithTimer()
        ' with no argument shows the dialog without a timer.
        _DialogDuration = DurationInMilliSeconds
        Return ShowIt(DialogOwner)

    End Function

    Private Function ShowIt(Optional ByVal DialogOwner As IWin32Window = Nothing) As MsgBoxResult

        ' DurationVisible is reset on every show, so an instance shown again starts counting from
        ' zero.
        If _DialogDuration > 0 Then
            EnableTimer = True
            DurationVisible = 0
        Else
            EnableTimer = False
        End If
        Result = MyBase.Show(DialogOwner)
        ' Results that have no MsgBox counterpart all become Abort, including Close and None.
        Select Case Result
            Case TaskDialogResult.Cancel
                MSGBoxResult = MsgBoxResult.Cancel
            Case TaskDialogResult.Close
                MSGBoxResult = MsgBoxResult.Abort
            Case TaskDialogResult.None
                MSGBoxResult = MsgBoxResult.Abort
            Case TaskDialogResult.No
                MSGBoxResult = MsgBoxResult.No
            Case TaskDialogResult.OK
                MSGBoxResult = MsgBoxResult.Ok
            Case TaskDialogResult.Retry
                MSGBoxResult = MsgBoxResult.Retry
            Case TaskDialogResult.Yes
                MSGBoxResult = MsgBoxResult.Yes
            Case Else ' sollte nicht vorkommen
                MSGBoxResult = MsgBoxResult.Abort
        End Select

        Return MSGBoxResult

    End Function




    ''' <summary>
    ''' Dialoge sahen bisher immer gleich aus
    ''' </summary>
    Public Shared Sub SetStandards(TaskDialog As C1TaskDialog,
                                   Optional ByVal FooterText As String = "",
                                   Optional ByVal Icon As Icon = Nothing)
        ' Applies the same fixed settings to any C1TaskDialog passed in. A missing icon or footer
        ' text is replaced by the logo icon and the built-in footer. CommonButtons is reset to OK
        ' only, so buttons must be set after this call.
        With TaskDialog
            .CanBeMinimized = False
            .EnableHyperlinks = True
            .ExpandFooterArea = False
            .FooterCommonIcon = TaskDialogCommonIcon.Information
            .EnableCheckBox = False
            .Content = "Meldung"
            .WindowTitle = Application.ProductName & " " & Application.ProductVersion.ToString()
            .MainInstruction = "Benutzerinformation"

            .CollapsedControlText = "Details einblenden"
            .ExpandedControlText = "Details ausblenden"
            .ExpandedInformation = ""
            If Icon Is Nothing Then
                Icon = Bitmaps.ElribexLogo.GetDesignedICO_ElribexLogo(24)
            End If
            If FooterText = "" Then
                FooterText = "Beispielfirma AG  http://www.beispielfirma.example support@beispielfirma.example"
            End If
            .FooterText = FooterText
            .FooterCustomIcon = Icon
            .CommonButtons = TaskDialogCommonButtons.OK
        End With
    End Sub


    ''' <summary>
    ''' Same defaults for this instance. The footer is chosen by whether Application.CompanyName
    ''' contains a fixed name, and non-empty arguments then override both footer text and icon.
    ''' </summary>
    Public Sub SetStandards(Optional ByVal NewFooterText As String = "",
                            Optional ByVal NewIcon As Icon = Nothing)
        ' Weil es regelmäßig an der gleichen Stelle vergessen wurde
        With Me

            .CanBeMinimized = False
            .EnableHyperlinks = True
            .ExpandFooterArea = False
            .FooterCommonIcon = TaskDialogCommonIcon.Information
            .EnableCheckBox = False
            .Content = "Meldung"
            .WindowTitle = Application.ProductName & " " & Application.ProductVersion.ToString()
            .MainInstruction = "Benutzerinformation"

            .CollapsedControlText = "Details einblenden"
            .ExpandedControlText = "Details ausblenden"
            .ExpandedInformation = ""
            If InStr(Application.CompanyName, "Mustermann") > 0 Then
                .FooterText = "M. Mustermann" & vbNewLine & "https://www.mustermann.example   post@mustermann.example"
                .FooterCustomIcon = NewIcon
            Else
                .FooterText = "Beispielfirma AG" & vbNewLine & "https://www.beispielfirma.example support@beispielfirma.example"
                .FooterCustomIcon = Bitmaps.ElribexLogo.GetDesignedICO_ElribexLogo(24)
            End If
            ' An empty NewFooterText keeps the footer chosen above, and NewIcon only overrides
            ' when it is not Nothing.
            If NewFooterText <> "" Then
                .FooterText = NewFooterText
            End If
            If Not NewIcon Is Nothing Then
                .FooterCustomIcon = NewIcon
            End If

            .CommonButtons = TaskDialogCommonButtons.OK
        End With
    End Sub

    ''' <summary>
    ''' Removes each recognised flag from boxStyle with Xor, leaving only the button group value for
    ''' the final Select Case. For example, YesNo (4) Or Question (&amp;H20) Or DefaultButton2
    ''' (&amp;H100) is &amp;H124. Removing &amp;H100 sets defaultButton 2 and removing &amp;H20 sets
    ''' the Warning icon, which leaves 4, so the dialog shows Yes and No with No as the default.
    ''' </summary>
    Private Sub TranslateMSGBoxButtons()

        ' Hier werden die MSGBox-Buttons den Controls zugeordnet.

        Dim boxStyle As Long = MSGBoxButtons
        Dim iCompare As Long = 0
        Dim defaultButton As Integer = 1


        ' Both the system-modal and set-foreground flags only set SystemModal.
        iCompare = &H1000 '= vbSystemModal
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            SystemModal = True
        End If

        iCompare = &H10000 '= vbMsgBoxSetForeground
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            SystemModal = True
        End If
        iCompare = &H80000 '= vbMsgBoxRight
        If ((boxStyle And iCompare)) Then boxStyle = boxStyle Xor iCompare

        iCompare = &H100000 '= vbMsgBoxRtlReading
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            Me.RightToLeft = True
        End If

        ' defaultButton counts positions in the MsgBox order. For example, 2 in YesNoCancel means
        ' No.
        iCompare = &H200 '= vbDefaultButton3
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            defaultButton = 3
        End If

        iCompare = &H100 '= vbDefaultButton2
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            defaultButton = 2
        End If


        ' &H30 is &H10 Or &H20, so it is tested as a whole first. Otherwise an exclamation style
        ' would be read as Question and then Critical, ending with the Error icon.
        iCompare = &H30 '= vbExclamation
        If (boxStyle And iCompare) = iCompare Then
            boxStyle = boxStyle Xor iCompare
            MainCommonIcon = TaskDialogCommonIcon.Warning
        End If

        iCompare = &H40 '= vbInformation
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            MainCommonIcon = TaskDialogCommonIcon.Information
        End If

        iCompare = &H20 '= vbQuestion
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            MainCommonIcon = TaskDialogCommonIcon.Warning
        End If

        iCompare = &H10 '= vbCritical
        If ((boxStyle And iCompare)) Then
            boxStyle = boxStyle Xor iCompare
            MainCommonIcon = TaskDialogCommonIcon.Error
        End If

        ' Only the button group value should remain at this point. If the value matches none of
        ' the cases, the sub returns and keeps the OK button set by SetStandards.
        Select Case boxStyle
            Case MsgBoxStyle.OkOnly '= vbOKOnly
                Me.CommonButtons = TaskDialogCommonButtons.OK
                Me.SetDefaultButton(TaskDialogCommonButtons.OK)
                ApplicationModal = True
            Case MsgBoxStyle.OkCancel ' = vbOKCancel
                Me.CommonButtons = TaskDialogCommonButtons.OK + TaskDialogCommonButtons.Cancel
                If defaultButton = 1 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.OK)
                Else
                    Me.SetDefaultButton(TaskDialogCommonButtons.Cancel)
                End If
            Case MsgBoxStyle.AbortRetryIgnore '= vbAbortRetryIgnore
                ' The three MsgBox buttons are carried by Cancel, Close and Retry. Close is the
                ' first-position default, and ShowIt maps a Close result to Abort.
                Me.CommonButtons = TaskDialogCommonButtons.Cancel + TaskDialogCommonButtons.Close + TaskDialogCommonButtons.Retry
                If defaultButton = 1 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.Close)
                ElseIf defaultButton = 2 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.Retry)
                Else
                    Me.SetDefaultButton(TaskDialogCommonButtons.Cancel)
                End If
            Case MsgBoxStyle.YesNoCancel ' = vbYesNoCancel
                Me.CommonButtons = TaskDialogCommonButtons.Cancel + TaskDialogCommonButtons.No + TaskDialogCommonButtons.Yes
                If defaultButton = 1 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.Yes)
                ElseIf defaultButton = 2 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.No)
                Else
                    Me.SetDefaultButton(TaskDialogCommonButtons.Cancel)
                End If
            Case MsgBoxStyle.YesNo '  '= vbYesNo
                Me.CommonButtons = TaskDialogCommonButtons.No + TaskDialogCommonButtons.Yes
                If defaultButton = 1 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.Yes)
                Else
                    Me.SetDefaultButton(TaskDialogCommonButtons.No)
                End If
            Case MsgBoxStyle.RetryCancel '  '= vbRetryCancel

                Me.CommonButtons = TaskDialogCommonButtons.Cancel + TaskDialogCommonButtons.Retry
                If defaultButton = 1 Then
                    Me.SetDefaultButton(TaskDialogCommonButtons.Retry)
                Else
                    Me.SetDefaultButton(TaskDialogCommonButtons.Cancel)
                End If
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Closes the dialog from outside, for example while it is shown through ShowWithTimer.
    ''' </summary>
    Public Sub CloseDialog()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each tick counts as 200 ms. With a duration of 2000, the eleventh tick brings
    ''' DurationVisible to 2200, which is greater than 2000, so the dialog closes then.
    ''' </summary>
    Private Sub ccMSGBox_TimerTick(sender As Object, e As TaskDialogTimerTickEventArgs) Handles Me.TimerTick
        DurationVisible += 200
        If DurationVisible > _DialogDuration Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Read and written directly. A value of zero or less disables the timer at the next ShowIt.
    ''' </summary>
    Public Property DialogDuration() As Integer
        Get
            Return _DialogDuration
        End Get
        Set(value As Integer)
            _DialogDuration = value
        End Set
    End Property


End Class ' Ende Class ccMSGBox
End Namespace
End Namespace
