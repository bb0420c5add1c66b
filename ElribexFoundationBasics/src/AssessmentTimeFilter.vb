Imports System.Runtime.Serialization

''' <summary>
''' Selects hours of the assessment period by three masks (hour, month, weekday) that must all be
''' true. It lists the matching hours in chronological order and keeps a cursor into that list. Only
''' the masks and the two dates are serialized; the list, cursor, Dirty flag and event handlers are
''' not.
''' </summary>
<Serializable()> Public Class AssessmentTimeFilter
  Inherits ccBaseClass

  '#########################################################################################################################################################
  '#########################################################################################################################################################
  '### Variablen für den Erhebungszeitfilter
  '### - die Felder für Tageszeit, Monat, Wochentag
  Private _Hours(0 To 23) As Boolean
  ''' <summary>
  ''' Index 0 is January and 11 is December; the 1-based month accessors subtract one.
  ''' </summary>
  Private _Months(0 To 11) As Boolean
  ''' <summary>
  ''' Index 0 is Monday and 6 is Sunday, matching Weekday(..., FirstDayOfWeek.Monday) - 1 in
  ''' RefreshFilter.
  ''' </summary>
  Private _Weekdays(0 To 6) As Boolean
  '#########################################################################################################################################################
  Private Const Sunday As Integer = 6  'Index des Sonntags (Montag hat den Index 0)
  '#########################################################################################################################################################
  '### die Variable Dirty analysiert die Änderung des Filters und löst individuelle Filterberechnungen mittels der RefreshFilter Methode aus
  <NonSerialized()> Private Dirty As Boolean = True 'nach Instanzierung ist noch keine Zustandsanalyse durchgeführt worden, daher "True" (ungeprüf/Dreckig)

  ''' <summary>
  ''' Keys run from 0 to Count - 1 without gaps, in chronological order, and the cursor methods rely
  ''' on that. Values are truncated to the full hour.
  ''' </summary>
  <NonSerialized()> Private HoursInFilter As Dictionary(Of Integer, Date)
  ''' <summary>
  ''' Reset to 0 whenever RefreshFilter rebuilds the list, so any filter change moves the cursor
  ''' back to the first hour.
  ''' </summary>
  <NonSerialized()> Private _CurrentHourIndex As Integer = 0
  '#########################################################################################################################################################
  '### zum Abgleichen der Zeiten - der Erhebungszeitraum wird im Bereich von StartDate bis Enddate analysiert - diese Angaben werden über die
  '### Properties StartDate und EndDate eingestellt (s.u.)
  Private _StartDate As Date = CDate("2000.01.01")
  ''' <summary>
  ''' Replaced by Initialize in the constructor, so a new instance never keeps these values.
  ''' </summary>
  Private _EndDate As Date = CDate("2100.01.01")

  '#########################################################################################################################################################
  '### Erzeugung von Steuerungsereignissen, damit gesteuert werden kann zum Zweck der Individualisierung der Filterung - s.u.
  <NonSerialized()> Public Event PropertyChangeRefused()
  <NonSerialized()> Public Event PropertyChanged()
  ''' <summary>
  ''' All three events are raised synchronously from inside the call that caused them.
  ''' </summary>
  <NonSerialized()> Public Event CCError(ByVal MessageText As String)
  '#########################################################################################################################################################
  Sub New(Optional ByVal StandardFilter As Elribex.Foundation.Basics.PredictionStandardFilter = PredictionStandardFilter.allHours)
    MyBase.New()
    ' Initialize applies allHours first, so the requested standard filter only changes the masks
    ' it writes. A season leaves all hours and weekdays enabled; an hour filter other than
    ' allHours leaves all months enabled.
    Initialize()

    '#########################################################################################################################################################
    '### setzt die Filtereigenschaften auf das Ausgangsniveau: Dabei haben üblicherweise ALLE Grundfilter standardmäßig den Wert TRUE, d.h. alles
    '### wird als zulässig eingeschätzt, als Erhebungszeitraum wird das letzte Jahr bis zum heutigen Datum eingestellt
    SetToStandardFilter(StandardFilter)
    '#########################################################################################################################################################
  End Sub

  '#########################################################################################################################################################
  '### Public Properties - dies sind die einzigen Eigenschaften, die von außen zugänglich sind, alle anderen methoden sind Kapselungen zur Umsetzung
  '### der angeforderten Zustandsänderungen. Getters geben die Werte der Filterkriterien zurück, Setter ändern sie
  Public ReadOnly Property FilterHours As Boolean()
    Get
      ' Returns the live array. Writing to its elements changes the filter without setting Dirty
      ' or raising PropertyChanged, so the hour list is not rebuilt.
      Return Me._Hours
    End Get
  End Property
  Public ReadOnly Property FilterMonths As Boolean()
    Get
      Return Me._Months
    End Get
  End Property
  Public ReadOnly Property FilterWeekdays As Boolean()
    Get
      Return Me._Weekdays
    End Get
  End Property
#Disable Warning BC42353
  ''' <summary>
  ''' Setzt die Erhebungszeit auf das neue Startdatum, dessen Minuten und Sekunden auf 0 gestellt werden.
  ''' </summary>
  ''' <remarks></remarks>
  Public Property StartDate As Date
    Get
      Return Me._StartDate
    End Get
    Set(ByVal value As Date)
      ' Minutes and seconds are dropped before the interval check, e.g. 14:37:12 is stored as
      ' 14:00. If the new start lies after the end, the two are swapped and the value ends up in
      ' EndDate.
      Me._StartDate = StripDateToHour(value)
      CheckTimeInterval()
      FireChangedEvent()
    End Set
  End Property
  ''' <summary>
  ''' Setzt die Erhebungszeit aud ein neues Enddatum, dessen Minuten und Sekunden auf 0 gestellt werden.
  ''' </summary>
  ''' <remarks></remarks>
  Public Property EndDate As Date
    Get
      Return Me._EndDate
    End Get
    Set(ByVal value As Date)
      Me._EndDate = StripDateToHour(value)
      CheckTimeInterval()
      FireChangedEvent()
    End Set
  End Property
#Enable Warning BC42353
  ''' <summary>
  ''' Erzwingt Startdaten, die zeitlich hinter den Enddaten liegen, werden gegeneinander ausgetauscht. Wird als privat 
  ''' gekennzeichnet, da ansonsten die Gefahr besteht, dass Setter in Endlosschleifen laufen, da sie permanent aufgrund 
  ''' einer scheinbaren Unstimmigkeit eine Gegenkorrektur auslösen.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub CheckTimeInterval() 'erzwingt Intervalle, die zeitlich zutreffend sind
    Dim ende As Date
    ' Strictly greater: equal start and end stay as they are and give a period of one hour.
    If Me._StartDate > Me._EndDate Then
      ende = Me._EndDate
      Me._EndDate = Me._StartDate
      Me._StartDate = ende
    End If
  End Sub
  ''' <summary>
  ''' Setzt den Filter auf Grundzustand: alle Restriktionen werden gelöst (TRUE auf alle Selektoren), Enddatum wird auf aktuelles Datum gesetzt,
  ''' Startdatum zeigt auf den Tag genau ein Jahr früher.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Initialize()
    '#########################################################################################################################################################
    '### Initialisierung - setzt einen Ausgangszustand des Filters vor - s.u.
    Me._EndDate = DateSerial(Year(Now), Month(Now), Microsoft.VisualBasic.Day(Now))
    ' End is today at 00:00 and start is the same day one year earlier. On 29 February, DateSerial
    ' rolls the start over to 1 March of the previous year.
    Me._StartDate = DateSerial(Year(Now) - 1, Month(Now), Microsoft.VisualBasic.Day(Now))
    SetToStandardFilter(PredictionStandardFilter.allHours)
    Me.Dirty = True
    '#########################################################################################################################################################
  End Sub

  '#########################################################################################################################################################
  '### Invertierung von Filtern
  Public Sub InvertHourFilter()
    With Me
      For i = 0 To 23
        ._Hours(i) = Not ._Hours(i)
      Next
      FireChangedEvent()
    End With
  End Sub
  Public Sub InvertMonthFilter()
    With Me
      For i = 0 To 11
        ._Months(i) = Not ._Months(i)
      Next
      FireChangedEvent()
    End With
  End Sub
  Public Sub InvertWeekdayFilter()
    With Me
      For i = 0 To ._Weekdays.Count - 1
        ._Weekdays(i) = Not ._Weekdays(i)
      Next
      FireChangedEvent()
    End With
  End Sub
  ''' <summary>
  ''' Raises PropertyChanged three times, once per mask.
  ''' </summary>
  Public Sub InvertFilter()
    With Me
      .InvertHourFilter()
      .InvertMonthFilter()
      .InvertWeekdayFilter()
    End With
  End Sub

  '#########################################################################################################################################################
  '### SetToStandardFilter
  '### Wird ein vordefinierter Filterzustand als Ausgangszustand erwünscht, so kann er direkt durch Übergabe eines der Werte aus der 
  '### Numeration "PredictionStandardFilter" gesetzt werden
  Public Sub SetToStandardFilter(ByVal StandardFilter As Elribex.Foundation.Basics.PredictionStandardFilter)
    ' Season values only write the month mask. All other values write the hour mask and the
    ' weekday mask. allHours also enables every month, while the others leave the months as they
    ' were.
    Select Case StandardFilter
      Case PredictionStandardFilter.allSeasons, PredictionStandardFilter.Spring, PredictionStandardFilter.Summer, _
          PredictionStandardFilter.Autumn, PredictionStandardFilter.Winter
        '#########################################################################################################################################################
        '### Monatsfilter belegen ####################################################################################################################################
        For cnt As Integer = 0 To 11
          Select Case StandardFilter
            Case PredictionStandardFilter.allSeasons
              Me._Months(cnt) = True
            Case PredictionStandardFilter.Spring
              Select Case cnt
                Case 2, 3, 4
                  Me._Months(cnt) = True
                Case Else
                  Me._Months(cnt) = False
              End Select
            Case PredictionStandardFilter.Summer
              Select Case cnt
                Case 5, 6, 7
                  Me._Months(cnt) = True
                Case Else
                  Me._Months(cnt) = False
              End Select
            Case PredictionStandardFilter.Autumn
              Select Case cnt
                Case 8, 9, 10
                  Me._Months(cnt) = True
                Case Else
                  Me._Months(cnt) = False
              End Select
            Case PredictionStandardFilter.Winter
              Select Case cnt
                Case 0, 1, 11
                  Me._Months(cnt) = True
                Case Else
                  Me._Months(cnt) = False
              End Select
          End Select
        Next
        '#########################################################################################################################################################
      Case Else
        '#########################################################################################################################################################
        '### Stundenfilter belegen ###################################################################################################################################
        For cnt As Integer = 0 To 23
          Select Case StandardFilter
            Case PredictionStandardFilter.allHours
              Me._Hours(cnt) = True
            Case PredictionStandardFilter.SundaysDay, PredictionStandardFilter.WorkingdaysDay
              ' Indexes 6 to 21 are enabled, i.e. 06:00 to 21:59. The night filters below use the
              ' complement, 22:00 to 05:59.
              If cnt > 5 AndAlso cnt < 22 Then  'zwischen 6 Uhr früh (5) und 21 Uhr (22) abends
                Me._Hours(cnt) = True
              Else
                Me._Hours(cnt) = False
              End If
            Case PredictionStandardFilter.SundaysNight, PredictionStandardFilter.WorkingdaysNight
              If cnt > 5 AndAlso cnt < 22 Then  'zwischen 6 Uhr früh (5) und 21 Uhr (22) abends
                Me._Hours(cnt) = False
              Else
                Me._Hours(cnt) = True
              End If
            Case PredictionStandardFilter.SensibleHoursEvening
              ' Only indexes 20 and 21, i.e. 20:00 to 21:59.
              If cnt > 19 And cnt < 22 Then   'zwischen 20 Uhr (19) und 21 Uhr (22) abends
                Me._Hours(cnt) = True
              Else
                Me._Hours(cnt) = False
              End If
            Case PredictionStandardFilter.SpecialHour22To23
              ' Only index 22, i.e. 22:00 to 22:59.
              If cnt = 22 Then       'nur um 23 Uhr (22) abends
                Me._Hours(cnt) = True
              Else
                Me._Hours(cnt) = False
              End If
          End Select
        Next
        Select Case StandardFilter
          Case PredictionStandardFilter.allHours
            '#########################################################################################################################################################
            '### Wochentagesfilter belegen ###############################################################################################################################
            For cnt As Integer = 0 To Me._Weekdays.Count - 1
              Me._Weekdays(cnt) = True      'alle Wochentage zulassen
            Next
            For cnt As Integer = 0 To Me._Months.Count - 1
              Me._Months(cnt) = True
            Next
          Case PredictionStandardFilter.SundaysDay, PredictionStandardFilter.SundaysNight
            '#########################################################################################################################################################
            '### Wochentagesfilter belegen ###############################################################################################################################
            For cnt As Integer = 0 To Me._Weekdays.Count - 1
              Me._Weekdays(cnt) = False      'nur auf Feiertage (=Sonntage) einstellen - siehe oben
            Next
            ' Sunday filters enable index 6 only. Every other hour filter except allHours enables
            ' Monday to Saturday and disables Sunday.
            Me._Weekdays(Sunday) = True     'die 6 ist der Index des Sonntags, verschlüsselt in 0 bis 6
          Case Else
            '#########################################################################################################################################################
            '### Wochentagesfilter belegen ###############################################################################################################################
            For cnt As Integer = 0 To Me._Weekdays.Count - 1
              Me._Weekdays(cnt) = True      'auf Normalbetrieb geben (immer aktiv)
            Next
            '#########################################################################################################################################################
            Me._Weekdays(Sunday) = False
        End Select
    End Select
    ' Raised once after all masks are written, which also marks the hour list stale.
    FireChangedEvent()
  End Sub

  '#########################################################################################################################################################
  '### Get- und Set-Methand für die Einzelanpassung der Filter
  '### GetHourXXX methode gibt zu einer Zeitangabe in Stunden die Freigabe des Filters zurück
  Public Function GetHourOfDayState(ByVal HourOfDay As Integer) As Boolean
    ' Hours are 0-based, while months and weekdays are 1-based. Out-of-range input raises CCError
    ' and returns False, which callers cannot tell apart from a disabled entry.
    If HourOfDay >= 0 AndAlso HourOfDay < 24 Then
      Return Me._Hours(HourOfDay)
    Else
      FireErrorEvent(1)
      Return False
    End If
  End Function
  '#################################################################################################################
  '### GetWeekdayState gibt zu einem Wochentag (über die Zahl angegeben, Anfang 1: Mo, Montag) die Freigabe des Filters zurück
  Public Function GetWeekdayState(ByVal NumberOfDay As Integer) As Boolean
    If NumberOfDay > 0 AndAlso NumberOfDay < 8 Then
      Return Me._Weekdays(NumberOfDay - 1)
    Else
      FireErrorEvent(3)
      Return False
    End If
  End Function
  '#################################################################################################
  '### SetWeekdayState stellt die Freigabemöglichkeit eines Wochentages auf 1-7 als Angabe (1: Mo, Montag) ein
  Public Sub SetWeekdayState(ByVal NumberOfDay As Integer, ByVal State As Boolean)
    If NumberOfDay > 0 AndAlso NumberOfDay < 8 Then
      Me._Weekdays(NumberOfDay - 1) = State
      FireChangedEvent()
    Else
      FireErrorEvent(3)
      ' On invalid input the mask stays unchanged, and PropertyChangeRefused follows the CCError
      ' event.
      FireRefusedEvent()
    End If
  End Sub
  '#################################################################################################################
  '### SetHourState stellt die Freigabemöglichkeit einer Stundenangabe auf 0-23 ein
  Public Sub SetHourState(ByVal HourOfDay As Integer, ByVal State As Boolean)
    If (HourOfDay >= 0 AndAlso HourOfDay < 24) Then
      Me._Hours(HourOfDay) = State
      FireChangedEvent()
    Else
      FireErrorEvent(1)
      FireRefusedEvent()
    End If
  End Sub
  '#################################################################################################################
  '### GetMonthState gibt zu einem Monat (über seine Zahl, 1 bis 12) die Freigabe des Filters zurück
  Public Function GetMonthState(ByVal MonthOfYear As Integer) As Boolean
    If (MonthOfYear >= 1 AndAlso MonthOfYear <= 12) Then
      Return Me._Months(MonthOfYear - 1)
    Else
      FireErrorEvent(2)
      Return False
    End If
  End Function
  '#################################################################################################################
  '### SetMonthState stellt die Freigabemöglichkeit eines Monats auf 1 bis 12 ein
  Public Sub SetMonthState(ByVal MonthOfYear As Integer, ByVal State As Boolean)
    If MonthOfYear > 0 AndAlso MonthOfYear <= 12 Then
      Me._Months(MonthOfYear - 1) = State
      FireChangedEvent()
    Else
      FireErrorEvent(2)
      FireRefusedEvent()
    End If
  End Sub

  '#########################################################################################################################################################
  '### Verwaltung des Versandmechanismus, analog zum Kopfwerkzeug
  Public Function GetCurrentHour() As Date
    RefreshFilter()
    ' The list may be empty, and then index 0 is missing. Nothing for a Date is Date.MinValue
    ' (01.01.0001 00:00), which is the value to test for besides the CCError event.
    If HoursInFilter.ContainsKey(_CurrentHourIndex) Then
      Return HoursInFilter(_CurrentHourIndex)
    Else
      FireErrorEvent(0)
      Return Nothing
    End If
  End Function
  Public Function GetNextHour() As Date
    RefreshFilter()
    ' The cursor moves before reading, so the first call after a rebuild returns index 1, while
    ' GetCurrentHour returns index 0. At the last entry the cursor stays and Date.MinValue is
    ' returned.
    If Me._CurrentHourIndex < HoursInFilter.Count - 1 Then
      Me._CurrentHourIndex += 1
      Return HoursInFilter.Item(Me._CurrentHourIndex)
    Else
      FireErrorEvent(0, "Ende der Stunden im Filter überschritten")
      Return Nothing
    End If
  End Function
  Public Function GetPreviousHour() As Date
    RefreshFilter()
    ' At index 0 the cursor stays put and Date.MinValue is returned.
    If Me._CurrentHourIndex > 0 Then
      Me._CurrentHourIndex -= 1
      Return HoursInFilter.Item(Me._CurrentHourIndex)
    Else
      FireErrorEvent(0, "Anfang der Stunden im Filter unterschritten")
      Return Nothing
    End If
  End Function
  Private Function StripDateToHour(ByVal TheDate As Date) As Date
    ' Also drops seconds and milliseconds: 14:37:12.500 becomes 14:00:00.
    Return New DateTime(Year(TheDate), Month(TheDate), Microsoft.VisualBasic.Day(TheDate), Microsoft.VisualBasic.Hour(TheDate), 0, 0)
  End Function
  Public Function IsHourInFilter(ByVal HourAsDateTime As Date) As Boolean
    RefreshFilter()
    ' Linear search over all listed hours, e.g. up to 8784 for a one-year period.
    Return HoursInFilter.ContainsValue(StripDateToHour(HourAsDateTime))
  End Function
  Public ReadOnly Property HoursInFilterCount As Integer
    Get
      RefreshFilter()
      Return HoursInFilter.Count
    End Get
  End Property
  Public Property CurrentHourIndex As Integer
    Get
      RefreshFilter()
      Return Me._CurrentHourIndex
    End Get
    Set(ByVal value As Integer)
      RefreshFilter()
      ' The range is checked against the freshly rebuilt list, so an empty list refuses every
      ' index, including 0.
      If value >= 0 AndAlso value < HoursInFilter.Count Then
        Me._CurrentHourIndex = value
      Else
        FireErrorEvent(0, "Angeforderte Index liegt außerhalb des Filters")
        FireRefusedEvent()
      End If
    End Set
  End Property

  '#########################################################################################################################################################
  '#########################################################################################################################################################
  '### Funktionen zur Wiedergabe des Zustands
  '### Weiteres erläuterndes Programm im hohen Codearbeitsaufwand
  Public Function HourFilterToString(Optional ByVal PreString As String = "Stundenfilter: ", _
                                      Optional ByVal Delimiter As String = "|", _
                                      Optional ByVal UnSelected As String = "--") As String
    Dim HourText As String
    Dim DelimiterMarker As String
    Dim UnselectedText As String

    DelimiterMarker = Left(Delimiter & "|", 1)     'Text kann zu lang oder zu kurz sein - Deliminierer ist auf ein Zeichen zu kürzen
    ' Pads or cuts the unselected text to exactly two characters, e.g. "-" becomes "- " and "xyz"
    ' becomes "xy". The result is used as the Format pattern for the index.
    UnselectedText = Left(UnSelected & "  ", 2)  'Text kann zu lang oder zu kurz sein - Anpassung auf 2 Stellen
    HourText = PreString & Delimiter
    For ziffer = 0 To _Hours.Length - 1
      If _Hours(ziffer) Then
        ' Selected entries print index + 1, so hour index 0 appears as 01 and index 23 as 24. With
        ' the defaults and all hours enabled, the result is "Stundenfilter: |01|02|...|24|".
        HourText &= Format$(ziffer + 1, "00") & Delimiter
      Else
        HourText &= Format$(ziffer, UnselectedText) & Delimiter
      End If
    Next
    Return (HourText)
  End Function
  '#################################################################################################################
  '#################################################################################################################
  '### MonthFilterToString: die Routine wertet den Filterzustand des Monatsfilters. Monate, die gefiltert werden, belegen
  '### den Arrayeintrag mit TRUE, alle nicht weiter zu behandelnden Monate liegen als FALSE vor. Ausgegeben wird in der
  '### print-Anweisung statt des Zahlenwerts das Kürzel des Monats (wie in UnSelected angegeben), Nichtkürzel wird als Trennzeichen verwendet.
  Public Function MonthFilterToString(Optional ByVal PreString As String = "Monatsfilter: ", _
                                      Optional ByVal Delimiter As String = "|", _
                                      Optional ByVal UnSelected As String = "--") As String
    Dim MonthText As String
    Dim DelimiterMarker As String
    Dim UnselectedText As String

    DelimiterMarker = Left(Delimiter & "|", 1)    'Deliminierer ist auf ein Zeichen zu kürzen
    UnselectedText = Left(UnSelected & "  ", 2)  'Text kann zu lang oder zu kurz sein - Anpassung auf 2 Stellen
    MonthText = PreString & Delimiter
    '### eingeschalteten Monat zählt die Zahl aus, nicht selektierte Monate erhalten den Unselected-Text
    For ziffer = 0 To _Months.Length - 1
      If _Months(ziffer) Then
        ' Month index 0 prints as 01 (January).
        MonthText &= Format$(ziffer + 1, "00") & Delimiter
      Else
        MonthText &= Format$(ziffer, UnselectedText) & Delimiter
      End If
    Next
    Return (MonthText)
  End Function
  '#################################################################################################################
  '#################################################################################################################
  '### WeekdayFilterToString: z.B. gibt -wenn ausgewählt- den Montag als "1" aus, bzw. die übrigen Tage mit dem 
  '### Unselected-Text (standardmäßig "--" werden die übrigen 6 Wochentage gezeigt
  Public Function WeekdayFilterToString(Optional ByVal PreString As String = "Wochentagfilter: ", _
                                        Optional ByVal Delimiter As String = "|", _
                                        Optional ByVal UnSelected As String = "--") As String
    Dim WeekdayText As String
    Dim DeliMarker As String
    Dim UnselectedText As String

    DeliMarker = Left(Delimiter & "|", 1)     'Deliminierer ist auf ein Zeichen zu kürzen
    UnselectedText = Left(UnSelected & "  ", 2)   'Text kann zu lang oder zu kurz sein - Anpassung auf 2 Stellen
    WeekdayText = PreString & Delimiter
    For ziffer = 0 To _Weekdays.Length - 1
      If _Weekdays(ziffer) Then
        ' Weekday index 0 prints as 01 (Monday), and index 6 as 07 (Sunday).
        WeekdayText &= Format$(ziffer + 1, "00") & Delimiter
      Else
        WeekdayText &= Format$(ziffer, UnselectedText) & Delimiter
      End If
    Next
    Return (WeekdayText)
  End Function
  '#################################################################################################################
  '### TimeSpanToString: gibt Start- und Enddatum des Erhebungszeitraums als Text zurück
  Public Function TimeSpanToString(Optional ByVal PreString As String = "Erhebungszeit: ", _
                                   Optional ByVal Delimiter As String = " bis ") As String
    ' Dates only; the hour of start and end is not shown.
    Return PreString & Format$(Me._StartDate, "dd.MM.yyyy") & Delimiter & Format$(Me._EndDate, "dd.MM.yyyy")
  End Function

  '#################################################################################################################
  '### RefreshFilter füllt die Stundenfilterliste mit gültigen Stunden auf
  Private Sub RefreshFilter()
    ' Rebuilds only when Dirty. Every hour from StartDate to EndDate is tested, so the cost grows
    ' with the span: a one-year period takes about 8760 steps.
    If Me.Dirty Then
      Dim datum As Date
      Dim hour As Integer
      Dim month As Integer
      Dim weekday As Integer
      Dim index As Integer = -1
      HoursInFilter = New Dictionary(Of Integer, Date)

      Try
        ' Starts exactly on StartDate; the increment at the end of the loop moves to the next hour.
        datum = _StartDate
        Do
          hour = Microsoft.VisualBasic.Hour(datum)
          month = Microsoft.VisualBasic.Month(datum)
          ' With Monday as the first day, Weekday gives 1 for Monday to 7 for Sunday, hence the -1
          ' when indexing the weekday mask.
          weekday = Microsoft.VisualBasic.Weekday(datum, FirstDayOfWeek.Monday)
          If _Hours(hour) Then
            If _Months(month - 1) Then
              If _Weekdays(weekday - 1) Then
                index += 1
                HoursInFilter.Add(index, datum)
              End If
            End If
          End If
          If datum >= _EndDate Then Exit Do
          datum = DateAdd(DateInterval.Hour, 1, datum)
        Loop
        ' Reached only when the loop completes. The EndDate hour itself is tested, and since
        ' StartDate is never after EndDate the loop ends. If an exception leaves the loop, Dirty
        ' stays True, the cursor is not reset, and the next access starts a fresh list.
        Me.Dirty = False
        _CurrentHourIndex = 0
      Catch
        'nothing to do here
      End Try
    End If
  End Sub

  '#################################################################################################################
  '### FireChangedEvent erzeugt ein Ereignis, das besagt, dass der Filter geändert wurde
  Private Sub FireChangedEvent()
    ' Marks the list stale on every change, even when no value actually changed. Rebuilding is
    ' deferred until the next read.
    Dirty = True
    RaiseEvent PropertyChanged()
  End Sub

  '#################################################################################################################
  '### FireRefusedEvent erzeugt ein Ereignis, das besagt, dass das Arbeiten mit dem Filter hier endet, z.B. weil die Stunde nicht klar ist
  Private Sub FireRefusedEvent()
    RaiseEvent PropertyChangeRefused()
  End Sub

  '#################################################################################################################
  '### FireErrorEvent löst einen Fehler aus; Dazu kann der Fehlernummer neben dem üblichen "kein Fehler vorliegend" auch eine Klartextbeschreibung
  '### in Textform mit übergeben werden, wird keine solche Fehlerklartextbeschreibung übergeben, so wird eine interne verwendet.
  Private Sub FireErrorEvent(Optional ByVal CCErrNumber As Integer = 0, Optional ByVal MsgText As String = "")
    ' A given MsgText overrides the number, and code 0 or an unknown code keeps this generic text.
    ' Codes: 1 hour, 2 month, 3 weekday.
    Dim msg As String = "unspezifizierter Fehler (Klasse PredictionFilter)"
    If MsgText <> "" Then
      msg = MsgText
    Else
      Select Case CCErrNumber
        Case 0
        Case 1
          msg = "Stundenangabe müssen in den Bereich fallen: 0 bis 23"
        Case 2
          msg = "Monatsangaben müssen in den Bereich fallen: 1 bis 12"
        Case 3
          msg = "Wochentagangaben müssen in den Bereich fallen: 1 bis 7 (Montag ist 1)"
      End Select
    End If
    RaiseEvent CCError("Klasse PredictionFilter > Fehler:" & msg)
  End Sub

  '#################################################################################################################
  '### AfterDeSerializing(dummy)
  '### beim Deserialisieren wird in der tiefen Kopie der CC-Klasse der Datensatzstand zurückgesetzt - dieser wird neu gerechnet, wenn vom Kopfwerkzeug der Versand
  '### von einer weiteren Stunde angefragt wird. Der dummy ist dazu notwendig, der aufgerufenen Methode eine Kontextdefinition zuzuweisen, die das 
  '### Framework intern verwendet
  <OnDeserializing()> Private Sub AfterDeSerializing(ByVal dummy As StreamingContext)
    ' Deserialization runs no constructor or field initializers, so the non-serialized Dirty would
    ' be False and HoursInFilter would be Nothing. Setting Dirty here forces the first read to
    ' build the list.
    Me.Dirty = True  'damit die Stundeneinträge neu gerechnet werden
  End Sub

End Class
'#########################################################################################################################################################
'#########################################################################################################################################################
