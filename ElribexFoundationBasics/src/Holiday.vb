''' <summary>
''' Works out whether a German calendar date is a public holiday, depending on the federal state. It
''' is used only through its shared members. GetBundeslandFromName turns free text or a two-letter
''' code into a state for IsHolidayGermany. IsHolidayGermany first checks the fixed-date holidays
''' and then the movable ones, which are offsets from the Easter Sunday that GetDayOstersonntag
''' computes and caches per year.
''' </summary>
Public MustInherit Class Holiday
  'Enumerationsatribute --------------------------------------------------
  ''' <summary>
  ''' Die deutschen Bundesländer.
  ''' </summary>
  Public Enum Bundeslaender
    ''' <summary>
    ''' none means no state, so only the holidays that the code applies to every state are reported.
    ''' </summary>
    none
    BadenWuerttemberg
    Bayern
    Berlin
    Brandenburg
    Bremen
    Hamburg
    Hessen
    MecklenburgVorpommern
    Niedersachsen
    NordrheinWestfalen
    RheinlandPfalz
    Saarland
    Sachsen
    SachsenAnhalt
    SchleswigHolstein
    Thueringen
  End Enum
  ''' <summary>
  ''' Die Kurzform der deutschen Bundesländer.
  ''' </summary>
  Public Enum BundeslaenderShort
    ''' <summary>
    ''' The members are declared in the same order as Bundeslaender, so each short code has the same
    ''' numeric value as its long name.
    ''' </summary>
    none
    BW
    BY
    BE
    BB
    HB
    HH
    HE
    MV
    NI
    NW
    RP
    SL
    SN
    ST
    SH
    TH
  End Enum

  ''' <summary>
  ''' The input is lowercased and then matched against exact codes or substrings.
  ''' </summary>
  Public Shared Function GetBundeslandFromName(Name As String) As Bundeslaender

    Dim NLc As String = LCase(Name)
    Dim ReturnValue As Bundeslaender = Bundeslaender.none

    ' Select Case True takes the first Case that matches, so the order decides ties. Example:
    ' "sachsen-anhalt" passes over the Sachsen case because it contains "anha" and lands on
    ' SachsenAnhalt. Text that matches nothing returns none.
    Select Case True
      Case NLc = "nw",
           NLc = "nrw",
           NLc.Contains("falen"),
           NLc.Contains("nord")
        ReturnValue = Bundeslaender.NordrheinWestfalen

      Case NLc = "bw",
           NLc.Contains("würt"),
           NLc.Contains("bad")
        ReturnValue = Bundeslaender.BadenWuerttemberg

      Case NLc = "by",
           NLc.Contains("bay")
        ReturnValue = Bundeslaender.Bayern

      Case NLc = "be",
           NLc.Contains("lin")
        ReturnValue = Bundeslaender.Berlin

      Case NLc = "bb",
           NLc.Contains("brand")
        ReturnValue = Bundeslaender.Brandenburg

      Case NLc = "hb",
           NLc.Contains("brem")
        ReturnValue = Bundeslaender.Bremen

      Case NLc = "hh",
           NLc.Contains("hamb")
        ReturnValue = Bundeslaender.Hamburg

      Case NLc = "he",
           NLc.Contains("hess")
        ReturnValue = Bundeslaender.Hessen

      Case NLc = "mv",
           NLc.Contains("mec"),
           NLc.Contains("pom")
        ReturnValue = Bundeslaender.MecklenburgVorpommern

      Case NLc = "ni",
           NLc.Contains("niede")
        ReturnValue = Bundeslaender.Niedersachsen

      Case NLc = "rp",
           NLc.Contains("pfalz")
        ReturnValue = Bundeslaender.RheinlandPfalz

      Case NLc = "sl",
           NLc.Contains("saar")
        ReturnValue = Bundeslaender.Saarland

      ' Niedersachsen is tested first, so this case only catches "sachs" names that were not
      ' already taken.
      Case NLc = "sn",
           NLc.Contains("sachs") AndAlso Not NLc.Contains("anha")
        ReturnValue = Bundeslaender.Sachsen

      Case NLc = "st",
           NLc.Contains("anha")
        ReturnValue = Bundeslaender.SachsenAnhalt

      Case NLc = "sh",
           NLc.Contains("eswig"),
           NLc.Contains("hol")
        ReturnValue = Bundeslaender.SchleswigHolstein

      Case NLc = "th",
           NLc.Contains("thü"),
           NLc.Contains("ringen")
        ReturnValue = Bundeslaender.Thueringen
    End Select
    Return ReturnValue
  End Function

  ''' <summary>
  ''' Ermittelt, ob ein Tag in Deutschland als Feiertag gilt.
  ''' </summary>
  ''' <param name="Day">Der zu ermittelnde Tag</param>
  ''' <param name="Bundesland">Das angegebene Bundesland, welches als Regionalvorgabe dient.</param>
  ''' <returns>True, wenn es ein Feiertag ist, andernfalls False.</returns>
  Public Shared Function IsHolidayGermany(Day As Date, Bundesland As Bundeslaender) As Boolean

    ' Only year, month and day are used, so any time of day on the date is ignored.
    Dim Year As Integer = Microsoft.VisualBasic.DateAndTime.Year(Day)
    Dim Month As Integer = Microsoft.VisualBasic.DateAndTime.Month(Day)
    Dim Date_Day As Integer = Microsoft.VisualBasic.DateAndTime.Day(Day)

    'Neujahr und dergleichen --------------------------------------

    'Neujahr
    If Month = 1 And Date_Day = 1 Then Return True
    'Tag der Arbeit
    If Month = 5 And Date_Day = 1 Then Return True
    'Tag der dt. Einheit
    If Month = 10 And Date_Day = 3 Then Return True
    '1. Weihnachtstag
    If Month = 12 And Date_Day = 25 Then Return True
    '2. Weihnachtstag
    If Month = 12 And Date_Day = 26 Then Return True

    '---------------------------------------------------------------------

    'Hl. drei Könige
    If Month = 1 And Date_Day = 6 Then
      Select Case Bundesland
        Case Bundeslaender.BadenWuerttemberg,
             Bundeslaender.Bayern,
             Bundeslaender.SachsenAnhalt
          Return True
      End Select
    End If

    '---------------------------------------------------------------------

    'Mariä Himmelfahrt
    If Month = 8 And Date_Day = 15 Then
      Select Case Bundesland
        Case Bundeslaender.Bayern,
             Bundeslaender.Saarland
          Return True
      End Select
    End If

    '---------------------------------------------------------------------

    'Reformationstag
    If Month = 10 And Date_Day = 31 Then
      Select Case Bundesland
        Case Bundeslaender.Bremen,
             Bundeslaender.Hamburg,
             Bundeslaender.Niedersachsen,
             Bundeslaender.SchleswigHolstein
          ' For these four states the date counts only from 2018 on. Earlier years fall through
          ' and return False at the end.
          If Year >= 2018 Then Return True
        Case Bundeslaender.Brandenburg,
             Bundeslaender.MecklenburgVorpommern,
             Bundeslaender.Sachsen,
             Bundeslaender.SachsenAnhalt,
             Bundeslaender.Thueringen
          Return True
      End Select
    End If

    '---------------------------------------------------------------------

    'Allerheiligen
    If Month = 11 And Date_Day = 1 Then
      Select Case Bundesland
        Case Bundeslaender.BadenWuerttemberg,
           Bundeslaender.Bayern,
           Bundeslaender.NordrheinWestfalen,
           Bundeslaender.RheinlandPfalz,
           Bundeslaender.Saarland
          Return True
      End Select
    End If

    '---------------------------------------------------------------------

    'Karfreitag, Ostersonntag, Ostermontag, Christi Himmelfahrt, Pfingsten, Fronleichnam
    Dim Ostersonntag As Date = GetDayOstersonntag(Year)
    ' Easter falls between 22 March and 25 April, so every offset used below stays in the same
    ' year. Comparing month and day alone is therefore enough.
    Dim Check_Date As Date

    'Karfreitag
    Check_Date = DateAdd(DateInterval.Day, -2, Ostersonntag)
    ' Example for 2024: Easter Sunday is 31 March, so the date two days earlier is 29 March. These
    ' Easter-based days are reported for every state, none included.
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then Return True

    'Ostersonntag
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Ostersonntag) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Ostersonntag) Then Return True

    'Ostermontag
    Check_Date = DateAdd(DateInterval.Day, 1, Ostersonntag)
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then Return True

    'Christi Himmelfahrt
    Check_Date = DateAdd(DateInterval.Day, 39, Ostersonntag)
    ' Easter Sunday plus 39 days is always a Thursday.
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then Return True

    'Pfingsten
    Check_Date = DateAdd(DateInterval.Day, 49, Ostersonntag)
    ' The offsets 49 and 50 give the Sunday and Monday seven weeks after Easter Sunday.
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then Return True

    'Pfingsten
    Check_Date = DateAdd(DateInterval.Day, 50, Ostersonntag)
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then Return True

    'Frotnleichnam
    Check_Date = DateAdd(DateInterval.Day, 60, Ostersonntag)
    ' Easter Sunday plus 60 days is a Thursday, and it counts only for the listed states.
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then
      Select Case Bundesland
        Case Bundeslaender.BadenWuerttemberg,
             Bundeslaender.Bayern,
             Bundeslaender.Hessen,
             Bundeslaender.NordrheinWestfalen,
             Bundeslaender.RheinlandPfalz,
             Bundeslaender.Saarland,
             Bundeslaender.Sachsen,
             Bundeslaender.Thueringen
          Return True
      End Select
    End If

    '---------------------------------------------------------------------

    'Buß- und Betttag
    Check_Date = DateAdd(
      DateInterval.Day,
      -(Weekday(DateSerial(Year, 12, 24), FirstDayOfWeek.Sunday) - 4 + 35),
      DateSerial(Year, 12, 24)
      )

    ' The date is found by going back w + 31 days from 24 December, where w is 24 December's
    ' weekday with Sunday = 1. That always lands on a Wednesday between 16 and 22 November.
    ' Example for 2023: 24 December is a Sunday, w = 1, and going back 32 days gives 22 November.
    If Month = Microsoft.VisualBasic.DateAndTime.Month(Check_Date) And Date_Day = Microsoft.VisualBasic.DateAndTime.Day(Check_Date) Then
      Select Case Bundesland
        Case Bundeslaender.Sachsen
          Return True
      End Select
    End If

    ' Reached only when no rule above matched the date for the given state.
    Return False

  End Function

  ''' <summary>
  ''' Uses Gauss's Easter formula. Example for 2025: A=11, B=1, C=2, DA=23, DB=6, so the day is 51
  ''' &gt; 31, which becomes April, day 23+6-9 = 20.
  ''' </summary>
  Private Shared Function GetDayOstersonntag(Year As Integer) As Date

    ' These Static locals keep the last computed year and its result between calls. Calling again
    ' with the same year skips the arithmetic.
    Static CheckYear As Integer = 0
    Static Day As Integer = 0
    Static Month As Integer = 0
    Static CheckLock As New Object

    ' The cached values are shared by every caller, so the lock keeps the check, the computation
    ' and the read together.
    SyncLock CheckLock
    If CheckYear <> Year Then

      Dim A As Integer = Year Mod 19
      Dim B As Integer = Year Mod 4
      Dim C As Integer = Year Mod 7

      Dim DA As Integer = (19 * A + 24) Mod 30
      Dim DB As Integer = (2 * B + 4 * C + 6 * DA + 5) Mod 7

      ' Example for 2024: A=10, B=0, C=1, DA=4, DB=5, which gives day 31 in March.
      Day = 22 + DA + DB
      Month = 3
      If Day > 31 Then
        Day = DA + DB - 9
        Month = 4
      End If
      ' These two adjustments move the results 26 April and, under the stated DA, DB and A
      ' conditions, 25 April back by seven days.
      If Day = 26 And Month = 4 Then Day = 19
      If Day = 25 And Month = 4 And DA = 28 And DB = 6 And A > 10 Then Day = 18

      CheckYear = Year

    End If

    Return DateSerial(Year, Month, Day)
    End SyncLock

  End Function

End Class
