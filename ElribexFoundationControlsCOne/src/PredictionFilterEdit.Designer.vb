<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PredictionFilterEdit
    Inherits CCBaseControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.inppanFilter = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHourCount = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpdatStart = New C1.Win.C1InputPanel.InputDatePicker()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpdatEnd = New C1.Win.C1InputPanel.InputDatePicker()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutAll = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutWorkdayDay = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutWorkDayNight = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSundayDay = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSundayNight = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSensibleHoursEvening = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSpecialHour = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutAllSeasons = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSpring = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSummer = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutAutumn = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutWinter = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutInvertAll = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutInvertHours = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutInvertWeekdays = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutInvertMonths = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.chkJan = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkFeb = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkMar = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkApr = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkMay = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkJun = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.chkJul = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkAug = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkSep = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkOct = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkNov = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkDec = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.chkMon = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkTue = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkWed = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputSeparator2 = New C1.Win.C1InputPanel.InputSeparator()
        Me.chkThu = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkFri = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkSat = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chkSun = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.chk00 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk01 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk02 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk03 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk04 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk05 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk06 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk07 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk08 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk09 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk10 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk11 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputSeparator3 = New C1.Win.C1InputPanel.InputSeparator()
        Me.chk12 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk13 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk14 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk15 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk16 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk17 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk18 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk19 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk20 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk21 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk22 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.chk23 = New C1.Win.C1InputPanel.InputCheckBox()
        CType(Me.inppanFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'inppanFilter
        '
        Me.inppanFilter.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanFilter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader6)
        Me.inppanFilter.Items.Add(Me.InputLabel3)
        Me.inppanFilter.Items.Add(Me.inptxtHourCount)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader4)
        Me.inppanFilter.Items.Add(Me.InputLabel1)
        Me.inppanFilter.Items.Add(Me.inpdatStart)
        Me.inppanFilter.Items.Add(Me.InputLabel2)
        Me.inppanFilter.Items.Add(Me.inpdatEnd)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader5)
        Me.inppanFilter.Items.Add(Me.inpbutAll)
        Me.inppanFilter.Items.Add(Me.inpbutWorkdayDay)
        Me.inppanFilter.Items.Add(Me.inpbutWorkDayNight)
        Me.inppanFilter.Items.Add(Me.inpbutSundayDay)
        Me.inppanFilter.Items.Add(Me.inpbutSundayNight)
        Me.inppanFilter.Items.Add(Me.inpbutSensibleHoursEvening)
        Me.inppanFilter.Items.Add(Me.inpbutSpecialHour)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader7)
        Me.inppanFilter.Items.Add(Me.inpbutAllSeasons)
        Me.inppanFilter.Items.Add(Me.inpbutSpring)
        Me.inppanFilter.Items.Add(Me.inpbutSummer)
        Me.inppanFilter.Items.Add(Me.inpbutAutumn)
        Me.inppanFilter.Items.Add(Me.inpbutWinter)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader8)
        Me.inppanFilter.Items.Add(Me.inpbutInvertAll)
        Me.inppanFilter.Items.Add(Me.inpbutInvertHours)
        Me.inppanFilter.Items.Add(Me.inpbutInvertWeekdays)
        Me.inppanFilter.Items.Add(Me.inpbutInvertMonths)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader3)
        Me.inppanFilter.Items.Add(Me.chkJan)
        Me.inppanFilter.Items.Add(Me.chkFeb)
        Me.inppanFilter.Items.Add(Me.chkMar)
        Me.inppanFilter.Items.Add(Me.chkApr)
        Me.inppanFilter.Items.Add(Me.chkMay)
        Me.inppanFilter.Items.Add(Me.chkJun)
        Me.inppanFilter.Items.Add(Me.InputSeparator1)
        Me.inppanFilter.Items.Add(Me.chkJul)
        Me.inppanFilter.Items.Add(Me.chkAug)
        Me.inppanFilter.Items.Add(Me.chkSep)
        Me.inppanFilter.Items.Add(Me.chkOct)
        Me.inppanFilter.Items.Add(Me.chkNov)
        Me.inppanFilter.Items.Add(Me.chkDec)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader2)
        Me.inppanFilter.Items.Add(Me.chkMon)
        Me.inppanFilter.Items.Add(Me.chkTue)
        Me.inppanFilter.Items.Add(Me.chkWed)
        Me.inppanFilter.Items.Add(Me.InputSeparator2)
        Me.inppanFilter.Items.Add(Me.chkThu)
        Me.inppanFilter.Items.Add(Me.chkFri)
        Me.inppanFilter.Items.Add(Me.chkSat)
        Me.inppanFilter.Items.Add(Me.chkSun)
        Me.inppanFilter.Items.Add(Me.InputGroupHeader1)
        Me.inppanFilter.Items.Add(Me.chk00)
        Me.inppanFilter.Items.Add(Me.chk01)
        Me.inppanFilter.Items.Add(Me.chk02)
        Me.inppanFilter.Items.Add(Me.chk03)
        Me.inppanFilter.Items.Add(Me.chk04)
        Me.inppanFilter.Items.Add(Me.chk05)
        Me.inppanFilter.Items.Add(Me.chk06)
        Me.inppanFilter.Items.Add(Me.chk07)
        Me.inppanFilter.Items.Add(Me.chk08)
        Me.inppanFilter.Items.Add(Me.chk09)
        Me.inppanFilter.Items.Add(Me.chk10)
        Me.inppanFilter.Items.Add(Me.chk11)
        Me.inppanFilter.Items.Add(Me.InputSeparator3)
        Me.inppanFilter.Items.Add(Me.chk12)
        Me.inppanFilter.Items.Add(Me.chk13)
        Me.inppanFilter.Items.Add(Me.chk14)
        Me.inppanFilter.Items.Add(Me.chk15)
        Me.inppanFilter.Items.Add(Me.chk16)
        Me.inppanFilter.Items.Add(Me.chk17)
        Me.inppanFilter.Items.Add(Me.chk18)
        Me.inppanFilter.Items.Add(Me.chk19)
        Me.inppanFilter.Items.Add(Me.chk20)
        Me.inppanFilter.Items.Add(Me.chk21)
        Me.inppanFilter.Items.Add(Me.chk22)
        Me.inppanFilter.Items.Add(Me.chk23)
        Me.inppanFilter.Location = New System.Drawing.Point(0, 0)
        Me.inppanFilter.Name = "inppanFilter"
        Me.inppanFilter.Size = New System.Drawing.Size(256, 676)
        Me.inppanFilter.TabIndex = 0
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Filterergebnis"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Anzahl Stunden"
        Me.InputLabel3.Width = 80
        '
        'inptxtHourCount
        '
        Me.inptxtHourCount.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.inptxtHourCount.Name = "inptxtHourCount"
        Me.inptxtHourCount.ReadOnly = True
        Me.inptxtHourCount.Width = -1
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Zeitraum"
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "von"
        Me.InputLabel1.Width = 80
        '
        'inpdatStart
        '
        Me.inpdatStart.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inpdatStart.Name = "inpdatStart"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "bis"
        Me.InputLabel2.Width = 80
        '
        'inpdatEnd
        '
        Me.inpdatEnd.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inpdatEnd.Name = "inpdatEnd"
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Collapsed = True
        Me.InputGroupHeader5.Collapsible = True
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Vorbereitete Stundenfilter"
        '
        'inpbutAll
        '
        Me.inpbutAll.ElementWidth = 180
        Me.inpbutAll.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inpbutAll.Name = "inpbutAll"
        Me.inpbutAll.Text = "alle Stunden einschließen"
        '
        'inpbutWorkdayDay
        '
        Me.inpbutWorkdayDay.ElementWidth = 180
        Me.inpbutWorkdayDay.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inpbutWorkdayDay.Name = "inpbutWorkdayDay"
        Me.inpbutWorkdayDay.Text = "Werktag Tags"
        '
        'inpbutWorkDayNight
        '
        Me.inpbutWorkDayNight.ElementWidth = 180
        Me.inpbutWorkDayNight.Name = "inpbutWorkDayNight"
        Me.inpbutWorkDayNight.Text = "Werktags Nachts"
        '
        'inpbutSundayDay
        '
        Me.inpbutSundayDay.ElementWidth = 180
        Me.inpbutSundayDay.Name = "inpbutSundayDay"
        Me.inpbutSundayDay.Text = "Sonntags Tags"
        '
        'inpbutSundayNight
        '
        Me.inpbutSundayNight.ElementWidth = 180
        Me.inpbutSundayNight.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inpbutSundayNight.Name = "inpbutSundayNight"
        Me.inpbutSundayNight.Text = "Sonntags Nachts"
        '
        'inpbutSensibleHoursEvening
        '
        Me.inpbutSensibleHoursEvening.ElementWidth = 180
        Me.inpbutSensibleHoursEvening.Name = "inpbutSensibleHoursEvening"
        Me.inpbutSensibleHoursEvening.Text = "abendliche Ruhezeit"
        '
        'inpbutSpecialHour
        '
        Me.inpbutSpecialHour.ElementWidth = 180
        Me.inpbutSpecialHour.Name = "inpbutSpecialHour"
        Me.inpbutSpecialHour.Text = "Nachtstunde 22 bis 23 Uhr"
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Collapsed = True
        Me.InputGroupHeader7.Collapsible = True
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Vorbereitete Jahreszeitfilter"
        '
        'inpbutAllSeasons
        '
        Me.inpbutAllSeasons.ElementWidth = 180
        Me.inpbutAllSeasons.Name = "inpbutAllSeasons"
        Me.inpbutAllSeasons.Text = "alle Jahreszeiten"
        '
        'inpbutSpring
        '
        Me.inpbutSpring.ElementWidth = 180
        Me.inpbutSpring.Name = "inpbutSpring"
        Me.inpbutSpring.Text = "Frühling"
        '
        'inpbutSummer
        '
        Me.inpbutSummer.ElementWidth = 180
        Me.inpbutSummer.Name = "inpbutSummer"
        Me.inpbutSummer.Text = "Sommer"
        '
        'inpbutAutumn
        '
        Me.inpbutAutumn.ElementWidth = 180
        Me.inpbutAutumn.Name = "inpbutAutumn"
        Me.inpbutAutumn.Text = "Herbst"
        '
        'inpbutWinter
        '
        Me.inpbutWinter.ElementWidth = 180
        Me.inpbutWinter.Name = "inpbutWinter"
        Me.inpbutWinter.Text = "Winter"
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Collapsed = True
        Me.InputGroupHeader8.Collapsible = True
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Invertierung des Filters"
        '
        'inpbutInvertAll
        '
        Me.inpbutInvertAll.ElementWidth = 180
        Me.inpbutInvertAll.Name = "inpbutInvertAll"
        Me.inpbutInvertAll.Text = "alle Filter invertieren"
        '
        'inpbutInvertHours
        '
        Me.inpbutInvertHours.ElementWidth = 180
        Me.inpbutInvertHours.Name = "inpbutInvertHours"
        Me.inpbutInvertHours.Text = "Stundenfilter invertieren"
        '
        'inpbutInvertWeekdays
        '
        Me.inpbutInvertWeekdays.ElementWidth = 180
        Me.inpbutInvertWeekdays.Name = "inpbutInvertWeekdays"
        Me.inpbutInvertWeekdays.Text = "Wochentagsfilter invertieren"
        '
        'inpbutInvertMonths
        '
        Me.inpbutInvertMonths.ElementWidth = 180
        Me.inpbutInvertMonths.Name = "inpbutInvertMonths"
        Me.inpbutInvertMonths.Text = "Monatsfilter invertieren"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Collapsed = True
        Me.InputGroupHeader3.Collapsible = True
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Monatsfilter"
        '
        'chkJan
        '
        Me.chkJan.Name = "chkJan"
        Me.chkJan.Text = "Januar"
        '
        'chkFeb
        '
        Me.chkFeb.Name = "chkFeb"
        Me.chkFeb.Text = "Februar"
        '
        'chkMar
        '
        Me.chkMar.Name = "chkMar"
        Me.chkMar.Text = "März"
        '
        'chkApr
        '
        Me.chkApr.Name = "chkApr"
        Me.chkApr.Text = "April"
        '
        'chkMay
        '
        Me.chkMay.Name = "chkMay"
        Me.chkMay.Text = "Mai"
        '
        'chkJun
        '
        Me.chkJun.Name = "chkJun"
        Me.chkJun.Text = "Juni"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputSeparator1.Name = "InputSeparator1"
        Me.InputSeparator1.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
        Me.InputSeparator1.Width = 100
        '
        'chkJul
        '
        Me.chkJul.Name = "chkJul"
        Me.chkJul.Text = "Juli"
        '
        'chkAug
        '
        Me.chkAug.Name = "chkAug"
        Me.chkAug.Text = "August"
        '
        'chkSep
        '
        Me.chkSep.Name = "chkSep"
        Me.chkSep.Text = "September"
        '
        'chkOct
        '
        Me.chkOct.Name = "chkOct"
        Me.chkOct.Text = "Oktober"
        '
        'chkNov
        '
        Me.chkNov.Name = "chkNov"
        Me.chkNov.Text = "November"
        '
        'chkDec
        '
        Me.chkDec.Name = "chkDec"
        Me.chkDec.Text = "Dezember"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Collapsed = True
        Me.InputGroupHeader2.Collapsible = True
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Wochentagsfilter"
        '
        'chkMon
        '
        Me.chkMon.Name = "chkMon"
        Me.chkMon.Text = "Montag"
        '
        'chkTue
        '
        Me.chkTue.Name = "chkTue"
        Me.chkTue.Text = "Dienstag"
        '
        'chkWed
        '
        Me.chkWed.Name = "chkWed"
        Me.chkWed.Text = "Mittwoch"
        '
        'InputSeparator2
        '
        Me.InputSeparator2.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputSeparator2.Name = "InputSeparator2"
        Me.InputSeparator2.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
        Me.InputSeparator2.Width = 100
        '
        'chkThu
        '
        Me.chkThu.Name = "chkThu"
        Me.chkThu.Text = "Donnerstag"
        '
        'chkFri
        '
        Me.chkFri.Name = "chkFri"
        Me.chkFri.Text = "Freitag"
        '
        'chkSat
        '
        Me.chkSat.Name = "chkSat"
        Me.chkSat.Text = "Samstag"
        '
        'chkSun
        '
        Me.chkSun.Name = "chkSun"
        Me.chkSun.Text = "Sonntag"
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Collapsed = True
        Me.InputGroupHeader1.Collapsible = True
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Stundenfilter"
        '
        'chk00
        '
        Me.chk00.Name = "chk00"
        Me.chk00.Text = "Check Box"
        '
        'chk01
        '
        Me.chk01.Name = "chk01"
        Me.chk01.Text = "Check Box"
        '
        'chk02
        '
        Me.chk02.Name = "chk02"
        Me.chk02.Text = "Check Box"
        '
        'chk03
        '
        Me.chk03.Name = "chk03"
        Me.chk03.Text = "Check Box"
        '
        'chk04
        '
        Me.chk04.Name = "chk04"
        Me.chk04.Text = "Check Box"
        '
        'chk05
        '
        Me.chk05.Name = "chk05"
        Me.chk05.Text = "Check Box"
        '
        'chk06
        '
        Me.chk06.Name = "chk06"
        Me.chk06.Text = "Check Box"
        '
        'chk07
        '
        Me.chk07.Name = "chk07"
        Me.chk07.Text = "Check Box"
        '
        'chk08
        '
        Me.chk08.Name = "chk08"
        Me.chk08.Text = "Check Box"
        '
        'chk09
        '
        Me.chk09.Name = "chk09"
        Me.chk09.Text = "Check Box"
        '
        'chk10
        '
        Me.chk10.Name = "chk10"
        Me.chk10.Text = "Check Box"
        '
        'chk11
        '
        Me.chk11.Name = "chk11"
        Me.chk11.Text = "Check Box"
        '
        'InputSeparator3
        '
        Me.InputSeparator3.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputSeparator3.Name = "InputSeparator3"
        Me.InputSeparator3.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
        Me.InputSeparator3.Width = 100
        '
        'chk12
        '
        Me.chk12.Name = "chk12"
        Me.chk12.Text = "Check Box"
        '
        'chk13
        '
        Me.chk13.Name = "chk13"
        Me.chk13.Text = "Check Box"
        '
        'chk14
        '
        Me.chk14.Name = "chk14"
        Me.chk14.Text = "Check Box"
        '
        'chk15
        '
        Me.chk15.Name = "chk15"
        Me.chk15.Text = "Check Box"
        '
        'chk16
        '
        Me.chk16.Name = "chk16"
        Me.chk16.Text = "Check Box"
        '
        'chk17
        '
        Me.chk17.Name = "chk17"
        Me.chk17.Text = "Check Box"
        '
        'chk18
        '
        Me.chk18.Name = "chk18"
        Me.chk18.Text = "Check Box"
        '
        'chk19
        '
        Me.chk19.Name = "chk19"
        Me.chk19.Text = "Check Box"
        '
        'chk20
        '
        Me.chk20.Name = "chk20"
        Me.chk20.Text = "Check Box"
        '
        'chk21
        '
        Me.chk21.Name = "chk21"
        Me.chk21.Text = "Check Box"
        '
        'chk22
        '
        Me.chk22.Name = "chk22"
        Me.chk22.Text = "Check Box"
        '
        'chk23
        '
        Me.chk23.Name = "chk23"
        Me.chk23.Text = "Check Box"
        '
        'PredictionFilterEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.inppanFilter)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "PredictionFilterEdit"
        Me.Size = New System.Drawing.Size(256, 676)
        CType(Me.inppanFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents inppanFilter As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpdatStart As C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpdatEnd As C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutAll As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutWorkdayDay As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutWorkDayNight As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSundayDay As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSundayNight As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents chkJan As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkFeb As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkMar As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkApr As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkMay As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkJun As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents chkJul As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkAug As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkSep As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkOct As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkNov As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkDec As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkMon As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkTue As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkWed As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents chkThu As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkFri As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkSat As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chkSun As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk00 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk01 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk02 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk03 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk04 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk05 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk06 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk07 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk08 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk09 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk10 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk11 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputSeparator3 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents chk12 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk13 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk14 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk15 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk16 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk17 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk18 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk19 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk20 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk21 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk22 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents chk23 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputGroupHeader6 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtHourCount As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader7 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutAllSeasons As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSpring As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSummer As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutAutumn As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutWinter As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSensibleHoursEvening As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSpecialHour As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader8 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutInvertAll As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutInvertHours As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutInvertWeekdays As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutInvertMonths As C1.Win.C1InputPanel.InputButton
End Class
