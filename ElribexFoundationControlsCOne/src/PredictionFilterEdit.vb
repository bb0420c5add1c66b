' A user control that edits an AssessmentTimeFilter through a date range, one check box per month,
' weekday and hour of day, preset buttons and invert buttons. Data moves in a loop. Input handlers
' write single states into the held filter. Each PropertyChanged or PropertyChangeRefused raised
' by that filter makes RefreshControls reload every input from the filter. The InternalCall flag
' is raised around that reload so the check-box and date handlers do not write the values being
' loaded back into the filter. RefreshStatus enables or disables the child controls depending on
' whether a filter is held, and SettingsChanged passes the filter's changes on to the host.
Imports Elribex.Foundation.Basics
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Controls

Partial Public Class PredictionFilterEdit
    Inherits CCBaseControl

#Region "Eigenschaften"
    ''' <summary>
    ''' Because the field is WithEvents, the handlers declared with Handles _PredictionFilter follow
    ''' it: assigning a new filter detaches them from the old object and attaches them to the new
    ''' one. The initial filter built with allHours gives the control a non-Nothing filter before
    ''' any caller assigns one.
    ''' </summary>
    Private WithEvents _PredictionFilter As New AssessmentTimeFilter(PredictionStandardFilter.allHours)
#End Region
#Region "Konstruktor und Initialisierung"
    ''' <summary>
    ''' Initialisiert eine neue Instanz der <see cref=" PredictionFilterEdit"> Klasse.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The 24 hour check boxes get their captions here in code, one per hour from 00 to 23. The
        ' month and weekday boxes are not captioned in this constructor.
        Me.chk00.Text = "00 bis 01 Uhr"
        Me.chk01.Text = "01 bis 02 Uhr"
        Me.chk02.Text = "02 bis 03 Uhr"
        Me.chk03.Text = "03 bis 04 Uhr"
        Me.chk04.Text = "04 bis 05 Uhr"
        Me.chk05.Text = "05 bis 06 Uhr"
        Me.chk06.Text = "06 bis 07 Uhr"
        Me.chk07.Text = "07 bis 08 Uhr"
        Me.chk08.Text = "08 bis 09 Uhr"
        Me.chk09.Text = "09 bis 10 Uhr"
        Me.chk10.Text = "10 bis 11 Uhr"
        Me.chk11.Text = "11 bis 12 Uhr"
        Me.chk12.Text = "12 bis 13 Uhr"
        Me.chk13.Text = "13 bis 14 Uhr"
        Me.chk14.Text = "14 bis 15 Uhr"
        Me.chk15.Text = "15 bis 16 Uhr"
        Me.chk16.Text = "16 bis 17 Uhr"
        Me.chk17.Text = "17 bis 18 Uhr"
        Me.chk18.Text = "18 bis 19 Uhr"
        Me.chk19.Text = "19 bis 20 Uhr"
        Me.chk20.Text = "20 bis 21 Uhr"
        Me.chk21.Text = "21 bis 22 Uhr"
        Me.chk22.Text = "22 bis 23 Uhr"
        Me.chk23.Text = "23 bis 24 Uhr"
        ' SetToolTipps looks up the tooltip provider through ParentForm. Inside the constructor
        ' the control has not yet been added to a form, so ParentForm is Nothing and this call
        ' sets no tooltips. Tooltips are only applied by a call made once the control sits on a
        ' form that implements IToolTip.
        SetToolTipps()
        ' The default filter is not Nothing, so this enables every child control. The constructor
        ' does not call RefreshControls, so the check boxes are not loaded from the default filter
        ' here.
        Call RefreshStatus()
    End Sub
#End Region
#Region "Standards überschreiben"
    ''' <summary>
    ''' Sets a German tooltip on the panel, the date pickers, the count box and the preset and
    ''' invert buttons. It then derives a tooltip for every check box from its name instead of
    ''' listing each one. The buttons inpbutSensibleHoursEvening and inpbutSpecialHour get no
    ''' tooltip here.
    ''' </summary>
    Public Overrides Sub SetToolTipps()
        Dim tt As IToolTip
        ' If the parent form does not implement IToolTip, or there is no parent form yet, the
        ' whole method does nothing.
        tt = TryCast(Me.ParentForm, IToolTip)
        If tt IsNot Nothing Then
            With tt
                .SetToolTip(Me.inppanFilter, "Auswahl eines Zeitfilters (Einer Maske über dem Zeitbereich)")
                .SetToolTip(inpdatStart, "Anfang des Zeitbereich")
                .SetToolTip(inpdatEnd, "Ende des Zeitbereichs")
                .SetToolTip(inptxtHourCount, "Anzeige der Anzahl der durch den Filter und den Zeitbereich ausgewählten Stunden")
                .SetToolTip(inpbutAll, "Filtervoreinstellung: Es werden alle Stunden im Zeitbereich ausgewählt")
                .SetToolTip(inpbutSundayDay, "Filtervoreinstellung: Es werden nur die Stunden Tags (6 bis 22 Uhr) an Sonntagen im Zeitbereich ausgewählt")
                .SetToolTip(inpbutSundayNight, "Filtervoreinstellung: Es werden nur die Stunden Nachts (22 bis 6 Uhr) an Sonntagen im Zeitbereich ausgewählt")
                .SetToolTip(inpbutWorkDayNight, "Filtervoreinstellung: Es werden nur die Stunden Nachts (22 bis 6 Uhr) an Werktagen im Zeitbereich ausgewählt")
                .SetToolTip(inpbutWorkdayDay, "Filtervoreinstellung: Es werden nur die Stunden Tags (6 bis 22 Uhr) an Werktagen im Zeitbereich ausgewählt")
                .SetToolTip(inpbutSummer, "Filtervoreinstellung: Es werden die Sommenmonate (meteoroligsch 6, 7, 8) im Zeitbereich ausgewählt")
                .SetToolTip(inpbutWinter, "Filtervoreinstellung: Es werden die Wintermonate (meteoroligsch 12, 1, 2) im Zeitbereich ausgewählt")
                .SetToolTip(inpbutAutumn, "Filtervoreinstellung: Es werden die Herbstmonate (meteoroligsch 9, 10, 11) im Zeitbereich ausgewählt")
                .SetToolTip(inpbutSpring, "Filtervoreinstellung: Es werden die Frühlingsmonate (meteoroligsch 3, 4, 5) im Zeitbereich ausgewählt")
                .SetToolTip(inpbutAllSeasons, "Filtervoreinstellung: Es werden alle Monate im Zeitbereich ausgewählt")
                .SetToolTip(inpbutInvertAll, "Invertiert alle Filter")
                .SetToolTip(inpbutInvertHours, "Invertiert das Stundenfilter")
                .SetToolTip(inpbutInvertMonths, "Invertiert das Monatsfilter")
                .SetToolTip(inpbutInvertWeekdays, "Invertiert das Wochentagsfilter")
                ' The check boxes are told apart only by the name suffix after "chk". Renaming a
                ' check box in the designer changes or removes its tooltip.
                For Each ic As InputComponent In Me.inppanFilter.Items
                    Dim nam As String = ic.Name
                    If Strings.Left(nam, 3) = "chk" Then
                        ' Mid is 1-based, so starting at 4 drops exactly the "chk" prefix. For
                        ' example, "chkMar" becomes "Mar" and "chk07" becomes "07".
                        nam = Mid(nam, 4)
                        If IsNumeric(nam) Then
                            Dim iNam As Integer = CInt(nam)
                            ' Worked example: "chk07" gives "07". IsNumeric accepts it, and CInt
                            ' gives 7, so the text reads "von 7 bis 8 Uhr". For "chk23" the upper
                            ' bound is printed as 24.
                            .SetToolTip(ic, "Falls die Option gewählt ist, wird die Stunde von " & iNam.ToString() & " bis " & (iNam + 1).ToString & " Uhr ausgewählt")
                        Else
                            ' The English three-letter suffix is tried as a month first. An empty
                            ' monName afterwards means no month matched, and that empty value is
                            ' used as the signal to try the weekday names.
                            Dim monName As String = ""
                            Select Case nam
                                Case "Jan"
                                    monName = "Januar"
                                Case "Feb"
                                    monName = "Februar"
                                Case "Mar"
                                    monName = "März"
                                Case "Apr"
                                    monName = "April"
                                Case "May"
                                    monName = "Mai"
                                Case "Jun"
                                    monName = "Juni"
                                Case "Jul"
                                    monName = "Juli"
                                Case "Aug"
                                    monName = "August"
                                Case "Sep"
                                    monName = "September"
                                Case "Oct"
                                    monName = "Oktober"
                                Case "Nov"
                                    monName = "November"
                                Case "Dec"
                                    monName = "Dezember"
                            End Select
                            ' A suffix that matches neither list still reaches the weekday branch,
                            ' with monName left empty in the tooltip text.
                            If monName = "" Then
                                Select Case nam
                                    Case "Mon"
                                        monName = "Montag"
                                    Case "Tue"
                                        monName = "Dienstag"
                                    Case "Wed"
                                        monName = "Mittwoch"
                                    Case "Thu"
                                        monName = "Donnerstag"
                                    Case "Fri"
                                        monName = "Freitag"
                                    Case "Sat"
                                        monName = "Samstag"
                                    Case "Sun"
                                        monName = "Sonntag"
                                End Select
                                .SetToolTip(ic, "Falls die Option gewählt ist, wird der Wochentag " & monName & " ausgewählt")
                            Else
                                .SetToolTip(ic, "Falls die Option gewählt ist, wird der Monat " & monName & " ausgewählt")
                            End If
                        End If
                    End If
                Next
            End With
        End If
    End Sub
#End Region
#Region "Eigenschaften"
    ''' <summary>
    ''' Assigning a filter reloads all inputs at once through RefreshControls. Assigning Nothing
    ''' skips the reload, but RefreshControls still runs RefreshStatus, which disables the child
    ''' controls.
    ''' </summary>
    Public Property PredictionFilter As AssessmentTimeFilter
        Get
            Return _PredictionFilter
        End Get
        Set(value As AssessmentTimeFilter)
            ' The reference is stored, not copied. Later edits in this control change the caller's
            ' filter object directly, and the caller sees them.
            _PredictionFilter = value
            Call RefreshControls()
        End Set
    End Property
#End Region
#Region "Status refreshen"
    ''' <summary>
    ''' Only the direct children in Me.Controls are switched. Items inside inppanFilter are affected
    ''' only through the panel itself being enabled or disabled.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()
        Dim active As Boolean = _PredictionFilter IsNot Nothing
        For Each c As Control In Me.Controls
            c.Enabled = active
        Next
    End Sub
#End Region
#Region "Anzeige refreshen"
    ''' <summary>
    ''' Copies every value from the filter into the inputs: the dates, 12 month boxes, 7 weekday
    ''' boxes, 24 hour boxes and the hour count. This is the only place the inputs are filled from
    ''' the filter. It runs after every assignment of PredictionFilter and after every
    ''' PropertyChanged or PropertyChangeRefused from the filter.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        If _PredictionFilter IsNot Nothing Then
            ' Setting Checked below fires the CheckedChanged handlers. Each handler tests
            ' InternalCall, so raising it first keeps them from calling SetMonthState,
            ' SetWeekdayState or SetHourState with the values just read. Without the flag, every
            ' load would write back into the filter and could raise PropertyChanged again, which
            ' would start RefreshControls again from inside itself.
            InternalCall = True
            MyBase.RefreshControls()
            Me.inpdatStart.Value = _PredictionFilter.StartDate
            Me.inpdatEnd.Value = _PredictionFilter.EndDate
            Me.chkJan.Checked = _PredictionFilter.GetMonthState(1)
            Me.chkFeb.Checked = _PredictionFilter.GetMonthState(2)
            Me.chkMar.Checked = _PredictionFilter.GetMonthState(3)
            Me.chkApr.Checked = _PredictionFilter.GetMonthState(4)
            Me.chkMay.Checked = _PredictionFilter.GetMonthState(5)
            Me.chkJun.Checked = _PredictionFilter.GetMonthState(6)
            Me.chkJul.Checked = _PredictionFilter.GetMonthState(7)
            Me.chkAug.Checked = _PredictionFilter.GetMonthState(8)
            Me.chkSep.Checked = _PredictionFilter.GetMonthState(9)
            Me.chkOct.Checked = _PredictionFilter.GetMonthState(10)
            Me.chkNov.Checked = _PredictionFilter.GetMonthState(11)
            Me.chkDec.Checked = _PredictionFilter.GetMonthState(12)
            ' Weekday indices run 1 = Monday to 7 = Sunday. The handlers further down use the same
            ' numbering. It differs from .NET's DayOfWeek, where Sunday is 0.
            Me.chkMon.Checked = _PredictionFilter.GetWeekdayState(1)
            Me.chkTue.Checked = _PredictionFilter.GetWeekdayState(2)
            Me.chkWed.Checked = _PredictionFilter.GetWeekdayState(3)
            Me.chkThu.Checked = _PredictionFilter.GetWeekdayState(4)
            Me.chkFri.Checked = _PredictionFilter.GetWeekdayState(5)
            Me.chkSat.Checked = _PredictionFilter.GetWeekdayState(6)
            Me.chkSun.Checked = _PredictionFilter.GetWeekdayState(7)
            ' Hour indices run 0 to 23. Each index matches the two-digit number in the check box
            ' name.
            Me.chk00.Checked = _PredictionFilter.GetHourOfDayState(0)
            Me.chk01.Checked = _PredictionFilter.GetHourOfDayState(1)
            Me.chk02.Checked = _PredictionFilter.GetHourOfDayState(2)
            Me.chk03.Checked = _PredictionFilter.GetHourOfDayState(3)
            Me.chk04.Checked = _PredictionFilter.GetHourOfDayState(4)
            Me.chk05.Checked = _PredictionFilter.GetHourOfDayState(5)
            Me.chk06.Checked = _PredictionFilter.GetHourOfDayState(6)
            Me.chk07.Checked = _PredictionFilter.GetHourOfDayState(7)
            Me.chk08.Checked = _PredictionFilter.GetHourOfDayState(8)
            Me.chk09.Checked = _PredictionFilter.GetHourOfDayState(9)
            Me.chk10.Checked = _PredictionFilter.GetHourOfDayState(10)
            Me.chk11.Checked = _PredictionFilter.GetHourOfDayState(11)
            Me.chk12.Checked = _PredictionFilter.GetHourOfDayState(12)
            Me.chk13.Checked = _PredictionFilter.GetHourOfDayState(13)
            Me.chk14.Checked = _PredictionFilter.GetHourOfDayState(14)
            Me.chk15.Checked = _PredictionFilter.GetHourOfDayState(15)
            Me.chk16.Checked = _PredictionFilter.GetHourOfDayState(16)
            Me.chk17.Checked = _PredictionFilter.GetHourOfDayState(17)
            Me.chk18.Checked = _PredictionFilter.GetHourOfDayState(18)
            Me.chk19.Checked = _PredictionFilter.GetHourOfDayState(19)
            Me.chk20.Checked = _PredictionFilter.GetHourOfDayState(20)
            Me.chk21.Checked = _PredictionFilter.GetHourOfDayState(21)
            Me.chk22.Checked = _PredictionFilter.GetHourOfDayState(22)
            Me.chk23.Checked = _PredictionFilter.GetHourOfDayState(23)
            ' HoursInFilterCount is converted with CInt and formatted with no decimals. CInt
            ' rounds a fractional value to the nearest whole number, so 12.5 would show as 12
            ' under banker's rounding.
            Me.inptxtHourCount.Text = Format(CInt(_PredictionFilter.HoursInFilterCount), "0")
            ' The flag is lowered only after the last input is set, so no handler writes back
            ' during any part of the load.
            InternalCall = False
        End If
        ' Runs even when no filter is held, so a Nothing filter still leads to all child controls
        ' being disabled.
        RefreshStatus()
    End Sub
#End Region
#Region "Ereignisse behandeln"
    ''' <summary>
    ''' Runs on every resize of the control. It fixes each label in the panel at 80 pixels wide, and
    ''' it makes every InputTextBox left-aligned and read-only. This makes the hour count a display
    ''' field only.
    ''' </summary>
    Private Sub MeSizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Const leftSize As Integer = 80
        Dim rightSize As Integer = inppanFilter.Width - leftSize - 30
        For Each it As Object In inppanFilter.Items
            If TypeOf it Is InputLabel Then
                Dim il As InputLabel = CType(it, InputLabel)
                il.Width = leftSize
            End If
            If TypeOf it Is InputButton Then
                Dim il As InputButton = CType(it, InputButton)
            End If
            If TypeOf it Is InputTextBox Then
                Dim il As InputTextBox = CType(it, InputTextBox)
                il.TextAlign = HorizontalAlignment.Left
                il.ReadOnly = True
            End If
        Next
    End Sub
#Region "Objekteigenschaften"

    Private Sub CalcSettings_SettingsChanged() Handles _PredictionFilter.PropertyChanged
        ' The event is raised before the display is reloaded. A listener that reads the control's
        ' inputs at this point sees the old values, while PredictionFilter already holds the new
        ' state.
        RaiseEvent SettingsChanged()
        Call RefreshControls()
    End Sub

    ''' <summary>
    ''' Reloads every input from the filter, so a check box or date the user just changed is
    ''' overwritten with whatever state the filter still holds.
    ''' </summary>
    Private Sub SettingsChangeRefused() Handles _PredictionFilter.PropertyChangeRefused
        Call RefreshControls()
    End Sub

#End Region
#Region "Nur_Nachmittage_Filter"
#Region "Monate"
    ''' <summary>
    ''' Month indices run 1 = January to 12 = December. Like every check-box handler here, this one
    ''' writes only user-made changes and skips those made by RefreshControls. Any PropertyChanged
    ''' the filter raises in response comes back through CalcSettings_SettingsChanged, which reloads
    ''' the whole display. None of these handlers checks for a Nothing filter. With no filter,
    ''' RefreshStatus has disabled the child controls.
    ''' </summary>
    Private Sub chkJan_CheckedChanged(sender As Object, e As EventArgs) Handles chkJan.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(1, Me.chkJan.Checked)
    End Sub

    Private Sub chkFeb_CheckedChanged(sender As Object, e As EventArgs) Handles chkFeb.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(2, Me.chkFeb.Checked)
    End Sub

    Private Sub chkmar_CheckedChanged(sender As Object, e As EventArgs) Handles chkMar.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(3, Me.chkMar.Checked)
    End Sub

    Private Sub chkapr_CheckedChanged(sender As Object, e As EventArgs) Handles chkApr.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(4, Me.chkApr.Checked)
    End Sub

    Private Sub chkmay_CheckedChanged(sender As Object, e As EventArgs) Handles chkMay.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(5, Me.chkMay.Checked)
    End Sub

    Private Sub chkjun_CheckedChanged(sender As Object, e As EventArgs) Handles chkJun.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(6, Me.chkJun.Checked)
    End Sub

    Private Sub chkjul_CheckedChanged(sender As Object, e As EventArgs) Handles chkJul.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(7, Me.chkJul.Checked)
    End Sub

    Private Sub chkaug_CheckedChanged(sender As Object, e As EventArgs) Handles chkAug.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(8, Me.chkAug.Checked)
    End Sub

    Private Sub chksep_CheckedChanged(sender As Object, e As EventArgs) Handles chkSep.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(9, Me.chkSep.Checked)
    End Sub

    Private Sub chkoct_CheckedChanged(sender As Object, e As EventArgs) Handles chkOct.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(10, Me.chkOct.Checked)
    End Sub

    Private Sub chknov_CheckedChanged(sender As Object, e As EventArgs) Handles chkNov.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(11, Me.chkNov.Checked)
    End Sub

    Private Sub chkdec_CheckedChanged(sender As Object, e As EventArgs) Handles chkDec.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetMonthState(12, Me.chkDec.Checked)
    End Sub

#End Region
#Region "Voreinstellungen anwählen"
    ''' <summary>
    ''' The preset buttons pass a PredictionStandardFilter value to SetToStandardFilter and leave
    ''' the details of each preset to the filter. The display is updated only through the filter's
    ''' change events, not by this handler.
    ''' </summary>
    Private Sub inpbutAll_Click(sender As Object, e As EventArgs) Handles inpbutAll.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.allHours)
    End Sub

    Private Sub inpbutWorkdayDay_Click(sender As Object, e As EventArgs) Handles inpbutWorkdayDay.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.WorkingdaysDay)
    End Sub

    Private Sub inpbutWorkDayNight_Click(sender As Object, e As EventArgs) Handles inpbutWorkDayNight.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.WorkingdaysNight)
    End Sub

    Private Sub inpbutSundayDay_Click(sender As Object, e As EventArgs) Handles inpbutSundayDay.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.SundaysDay)
    End Sub

    Private Sub inpbutSundayNight_Click(sender As Object, e As EventArgs) Handles inpbutSundayNight.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.SundaysNight)
    End Sub

#End Region
#End Region
#Region "Stunden"
    ''' <summary>
    ''' Each hour handler writes the box's state into the filter under the hour number in its name,
    ''' for example chk15 writes hour 15. The handler names differ in spelling, but only the Handles
    ''' clause decides which box each one serves.
    ''' </summary>
    Private Sub chk00_CheckedChanged(sender As Object, e As EventArgs) Handles chk00.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(0, chk00.Checked)
    End Sub

    Private Sub chk01_CheckedChanged(sender As Object, e As EventArgs) Handles chk01.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(1, chk01.Checked)
    End Sub

    Private Sub chk02_CheckedChanged(sender As Object, e As EventArgs) Handles chk02.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(2, chk02.Checked)
    End Sub

    Private Sub chk03_CheckedChanged(sender As Object, e As EventArgs) Handles chk03.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(3, chk03.Checked)
    End Sub

    Private Sub chk04_CheckedChanged(sender As Object, e As EventArgs) Handles chk04.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(4, chk04.Checked)
    End Sub

    Private Sub chk05_CheckedChanged(sender As Object, e As EventArgs) Handles chk05.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(5, chk05.Checked)
    End Sub

    Private Sub chk06_CheckedChanged(sender As Object, e As EventArgs) Handles chk06.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(6, chk06.Checked)
    End Sub

    Private Sub chk07_CheckedChanged(sender As Object, e As EventArgs) Handles chk07.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(7, chk07.Checked)
    End Sub

    Private Sub chk08_CheckedChanged(sender As Object, e As EventArgs) Handles chk08.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(8, chk08.Checked)
    End Sub

    Private Sub chk09_CheckedChanged(sender As Object, e As EventArgs) Handles chk09.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(9, chk09.Checked)
    End Sub

    Private Sub chk10_CheckedChanged(sender As Object, e As EventArgs) Handles chk10.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(10, chk10.Checked)
    End Sub

    Private Sub chk11_CheckedChanged(sender As Object, e As EventArgs) Handles chk11.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(11, chk11.Checked)
    End Sub

    Private Sub chk12_CheckedChanged(sender As Object, e As EventArgs) Handles chk12.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(12, chk12.Checked)
    End Sub

    Private Sub chk13heckedChanged(sender As Object, e As EventArgs) Handles chk13.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(13, chk13.Checked)
    End Sub

    Private Sub chk14heckedChanged(sender As Object, e As EventArgs) Handles chk14.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(14, chk14.Checked)
    End Sub

    Private Sub chk15heckedChanged(sender As Object, e As EventArgs) Handles chk15.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(15, chk15.Checked)
    End Sub

    Private Sub chk16_CheckedChanged(sender As Object, e As EventArgs) Handles chk16.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(16, chk16.Checked)
    End Sub

    Private Sub chk17_CheckedChanged(sender As Object, e As EventArgs) Handles chk17.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(17, chk17.Checked)
    End Sub

    Private Sub chk18_CheckedChanged(sender As Object, e As EventArgs) Handles chk18.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(18, chk18.Checked)
    End Sub

    Private Sub chk19_CheckedChanged(sender As Object, e As EventArgs) Handles chk19.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(19, chk19.Checked)
    End Sub

    Private Sub chk20_CheckedChanged(sender As Object, e As EventArgs) Handles chk20.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(20, chk20.Checked)
    End Sub

    Private Sub chk21_CheckedChanged(sender As Object, e As EventArgs) Handles chk21.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(21, chk21.Checked)
    End Sub

    Private Sub chk22_CheckedChanged(sender As Object, e As EventArgs) Handles chk22.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(22, chk22.Checked)
    End Sub

    Private Sub chk23_CheckedChanged(sender As Object, e As EventArgs) Handles chk23.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetHourState(23, chk23.Checked)
    End Sub
#End Region
#Region "Wochentage"

    ''' <summary>
    ''' Writes the weekday state using 1 = Monday to 7 = Sunday, the same numbering RefreshControls
    ''' reads with GetWeekdayState.
    ''' </summary>
    Private Sub chkMon_CheckedChanged(sender As Object, e As EventArgs) Handles chkMon.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(1, chkMon.Checked)
    End Sub

    Private Sub chkTue_CheckedChanged(sender As Object, e As EventArgs) Handles chkTue.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(2, chkTue.Checked)
    End Sub

    Private Sub chkWed_CheckedChanged(sender As Object, e As EventArgs) Handles chkWed.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(3, chkWed.Checked)
    End Sub

    Private Sub chkThu_CheckedChanged(sender As Object, e As EventArgs) Handles chkThu.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(4, chkThu.Checked)
    End Sub

    Private Sub chkFri_CheckedChanged(sender As Object, e As EventArgs) Handles chkFri.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(5, chkFri.Checked)
    End Sub

    Private Sub chkSat_CheckedChanged(sender As Object, e As EventArgs) Handles chkSat.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(6, chkSat.Checked)
    End Sub

    Private Sub chkSun_CheckedChanged(sender As Object, e As EventArgs) Handles chkSun.CheckedChanged
        If Not InternalCall Then _PredictionFilter.SetWeekdayState(7, chkSun.Checked)
    End Sub
#End Region
#Region "Kalender"
    ''' <summary>
    ''' The start date is written to the filter on ChangeCommitted, not on each change of Value. The
    ''' InternalCall check keeps the Value assignment in RefreshControls from being written back if
    ''' that assignment also raises this event.
    ''' </summary>
    Private Sub inpdatStart_ChangeCommitted(sender As Object, e As EventArgs) Handles inpdatStart.ChangeCommitted
        If Not InternalCall Then _PredictionFilter.StartDate = Me.inpdatStart.Value
    End Sub
    ''' <summary>
    ''' Mirrors the start date handler for the end of the range. Whether a start after the end is
    ''' accepted is left to the filter's EndDate setter and its change events.
    ''' </summary>
    Private Sub inpdatEnd_ChangeCommitted(sender As Object, e As EventArgs) Handles inpdatEnd.ChangeCommitted
        If Not InternalCall Then _PredictionFilter.EndDate = inpdatEnd.Value
    End Sub

#End Region
#Region "Jahreszeitvoreinstellungen"
    Private Sub inpbutAllSeasons_Click(sender As Object, e As EventArgs) Handles inpbutAllSeasons.Click
        ' The season buttons use allSeasons, not allHours. This is the month-group counterpart of the
        ' "alle Stunden einschließen" button.
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.allSeasons)
    End Sub

    Private Sub inpbutSpring_Click(sender As Object, e As EventArgs) Handles inpbutSpring.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.spring)
    End Sub

    Private Sub inpbutSummer_Click(sender As Object, e As EventArgs) Handles inpbutSummer.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.summer)
    End Sub

    Private Sub inpbutAutumn_Click(sender As Object, e As EventArgs) Handles inpbutAutumn.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.autumn)
    End Sub

    Private Sub inpbutWinter_Click(sender As Object, e As EventArgs) Handles inpbutWinter.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.winter)
    End Sub


    ''' <summary>
    ''' These two presets use the same SetToStandardFilter path as the season buttons. No tooltip is
    ''' set for them in SetToolTipps.
    ''' </summary>
    Private Sub inpbutSensibleHoursEvening_Click(sender As Object, e As EventArgs) Handles inpbutSensibleHoursEvening.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.SensibleHoursEvening)
    End Sub

    Private Sub inpbutSpecialHour_Click(sender As Object, e As EventArgs) Handles inpbutSpecialHour.Click
        _PredictionFilter.SetToStandardFilter(PredictionStandardFilter.SpecialHour22To23)
    End Sub


#End Region
#Region "Invertierungsvoreinstellung"
    ''' <summary>
    ''' Inverts the whole filter in one call. The three buttons below invert only the hour, weekday
    ''' or month part, and the display again follows from the filter's change events.
    ''' </summary>
    Private Sub inpbutInvertAll_Click(sender As Object, e As EventArgs) Handles inpbutInvertAll.Click
        _PredictionFilter.InvertFilter()
    End Sub

    Private Sub inpbutInvertHours_Click(sender As Object, e As EventArgs) Handles inpbutInvertHours.Click
        _PredictionFilter.InvertHourFilter()
    End Sub

    Private Sub inpbutInvertWeekdays_Click(sender As Object, e As EventArgs) Handles inpbutInvertWeekdays.Click
        _PredictionFilter.InvertWeekdayFilter()
    End Sub

    Private Sub inpbutInvertMonths_Click(sender As Object, e As EventArgs) Handles inpbutInvertMonths.Click
        _PredictionFilter.InvertMonthFilter()
    End Sub
#End Region
#End Region
#Region "Ereignisse"
    ''' <summary>
    ''' Raised once for each PropertyChanged of the currently held filter, and never for
    ''' PropertyChangeRefused. It carries no arguments, so a listener reads the new state through
    ''' PredictionFilter.
    ''' </summary>
    Public Event SettingsChanged()
#End Region


End Class
