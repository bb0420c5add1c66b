Public Class HiTagEvent	


	Private EmptyString As String = ""

	' DEFAULT VALUES
	Public Sub New()

		EventName = EmptyString		'Name des Events, z.B. "Semesterfeier" 
		EventYear = 0				'Jahr des Events, z.B. 2015. Bei Zahl 0 wird keine Jahreszahl angegeben
		EventMonth = 0
		EventDay = 0
		_SpecialDate = #12:00:00 AM#
	End Sub
	''' <summary>
	''' Name des Events, z.B. "Semesterfeier" 
	''' </summary>
	Public Property EventName As String
	''' <summary>
	''' Jahr des Events, z.B. 2015. Bei Zahl 0 wird keine Jahreszahl angegeben
	''' </summary>
	Public Property EventYear As Integer
	Public Property EventMonth As Integer
	Public Property EventDay As Integer
	Private _SpecialDate As Date				'Datum, z.B. 12.12.2009. Wenn angegeben, wird es statt des aus EventYear, EventMonth und EventDay gebildeten Datums verwendet.
	Public Property SpecialDate As Date
		Get
			' Midnight on 1 January 0001 is the default Date and means "not set", so storing
			' exactly that value also falls back to GetEventDate.
			If _SpecialDate = #12:00:00 AM# Then
				Return GetEventDate()
			Else
				Return _SpecialDate
			End If
		End Get
		Set(value As Date)
			_SpecialDate = value
		End Set
	End Property

	''' <summary>
	''' Wandelt den im Datensatz angegebenen Zeitpunkt in einen Wert vom Typ Date um. 
	''' Fehlt das Jahr, wird 1900 verwendet; für Tag und Monat werden die entsprechenden Werte des 1.1. verwendet, wenn diese nicht vorhanden sind.
	''' </summary>
	Public Function GetEventDate() As Date

		Dim EventMonthUsed As Integer = 0
		Dim EventDayUsed As Integer = 0
		Dim EventYearUsed As Integer = 0

		' Zero means missing, so with only EventYear 2015 set the result is 1 January 2015.
		If EventYear = 0 Then EventYearUsed = 1900 Else EventYearUsed = EventYear
		If EventMonth = 0 Then EventMonthUsed = 1 Else EventMonthUsed = EventMonth
		If EventDay = 0 Then EventDayUsed = 1 Else EventDayUsed = EventDay

		Return DateSerial(EventYearUsed, EventMonthUsed, EventDayUsed)

	End Function
	''' <summary>
	''' Gibt an, ob mindestens ein vollständiges Datum angegeben wurde.
	''' </summary>
	Public Function HasFullDate() As Boolean
		' Negative values count as given here, but CompiledName leaves them out.
		Return (EventYear <> 0) AndAlso (EventMonth <> 0) AndAlso (EventDay <> 0)
	End Function

	''' <summary>
	''' Gibt die Namen des Events, erweitert um die Datumsangaben in Klammern aus.
	''' </summary>
	Public Function CompiledName() As String
		Dim Result As String = EventName
		If (EventDay > 0) Or (EventMonth > 0) Or (EventYear > 0) Then
			Result &= " ("
			If EventDay > 0 Then Result &= EventDay.ToString & "."
			' Only the month name is used, so the year given to DateSerial does not matter. Months
			' above 12 roll over, e.g. 13 prints as January, and the name follows the current
			' culture.
			If EventMonth > 0 Then Result &= " " & Format(DateSerial(0, EventMonth, 1), "MMMM") & " "
			If EventYear > 0 Then Result &= EventYear.ToString
			Result &= ")"
		End If
		Return Result
	End Function
	''' <summary>
	''' Version 1. Benutzt EventYear, EventName und Counter durch Leerzeichen getrennt.
	''' </summary>
	Public Function FilenameRename1(ByVal Counter As Integer) As String
		' EventYear is written even when it is 0, giving "0 Semesterfeier".
		FilenameRename1 = EventYear.ToString & " " & EventName
		' Counter below 0 omits the suffix. Right keeps the last three digits, so 7 gives "
		' Bild007" and 1234 gives " Bild234".
		If Counter > -1 Then FilenameRename1 &= " Bild" & Right("000" & Trim(Counter.ToString), 3)
	End Function
	''' <summary>
	''' Version 2. Benutzt EventName und Counter durch Leerzeichen getrennt.
	''' </summary>
	''' <param name="Counter">-1 für keine "Bild"-Bezeichnung sonst 000 bis 999</param>
	Public Function FilenameRename2(ByVal Counter As Integer) As String
		FilenameRename2 = EventName
		If Counter > -1 Then FilenameRename2 &= " Bild" & Right("000" & Trim(Counter.ToString), 3)
	End Function
	''' <summary>
	''' Version 3. Benutzt EventName (erweitert zu CompiledName) und Counter durch Leerzeichen getrennt.
	''' </summary>
	Public Function FilenameRename3(ByVal Counter As Integer) As String
		FilenameRename3 = CompiledName()
		If Counter > -1 Then FilenameRename3 &= " Bild" & Right("000" & Trim(Counter.ToString), 3)
	End Function

	''' <summary>
	''' Liefert nur Bild001 bzw. die entsprechende Zahl passend zu Counter
	''' </summary>
	Public Function FilenameRename4(ByVal Counter As Integer) As String
		' Counter is not checked here, so -1 gives "Bild0-1".
		FilenameRename4 = "Bild" & Right("000" & Trim(Counter.ToString), 3)
	End Function


End Class
