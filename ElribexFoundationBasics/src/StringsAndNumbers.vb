''' <summary>
''' Shared text helpers that pull number-like and Roman-letter runs out of a string, turn
''' angle-bracket names into characters from the Greek enum's name-value dictionary, and word-wrap
''' text. The scanners append a space so that a run at the very end is still flushed.
''' </summary>
Public MustInherit Class StringsAndNumbers
	''' <summary>
	''' A run starts at a digit, '-', ',' or '.' and continues only through digits, ',' and '.'. So
	''' "1-2" gives "1" and "2", since the '-' ends the first run and is consumed. Example: "x ,5
	''' and -3" gives "0.5" and "-3".
	''' </summary>
	Public Shared Function FindAnyNumericPartsInString(ByVal TheString As String) As List(Of String)
		Dim erg As New List(Of String)
		Dim t As String = TheString & " "
		Dim l As Integer = t.Length
		Dim nummernstart As Boolean = False
		Dim numstring As String = ""
		Dim c As String = ""
		For i As Integer = 0 To l - 1
			c = t.Substring(i, 1)
			If nummernstart Then
				Select Case c
					Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ",", "."
						numstring &= c
					Case Else
						' A run that is only a lone '.', ',' or '-' is dropped.
						If numstring <> "." AndAlso numstring <> "," AndAlso numstring <> "-" Then
							numstring = numstring.Replace(",", ".")
							If Left(numstring, 1) = "." Then numstring = "0" & numstring
							erg.Add(numstring)
						End If
						numstring = ""
						nummernstart = False
				End Select
			Else
				Select Case c
					Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "-", ",", "."
						nummernstart = True
						numstring = c
				End Select
			End If
		Next
		Return erg
	End Function

	''' <summary>
	''' Collects unbroken runs of the uppercase letters I, V, X, L, C, D and M; any other character ends
	''' a run and is consumed, so "MIX" is one run and "IV-X" gives "IV" and "X". Runs are not checked
	''' as numerals.
	''' </summary>
	Public Shared Function FindAnyNumericRomansInString(ByVal TheString As String) As List(Of String)
		Dim erg As New List(Of String)
		Dim t As String = TheString & " "
		Dim l As Integer = t.Length
		Dim romanstart As Boolean = False
		Dim romstring As String = ""
		Dim c As String = ""
		For i As Integer = 0 To l - 1
			c = t.Substring(i, 1)
			If romanstart Then
				Select Case c
					Case "I", "X", "L", "C", "D", "M", "V"
						romstring &= c
					Case Else
						erg.Add(romstring)
						romstring = ""
						romanstart = False
				End Select
			Else
				Select Case c
					Case "I", "X", "L", "C", "D", "M", "V"
						romanstart = True
						romstring = c
				End Select
			End If
		Next
		Return erg
	End Function

	''' <summary>
	''' Replaces each "&lt;name&gt;" with the Greek character for that name; unknown names vanish
	''' and an unclosed name at the end is dropped. "&lt;&lt;" yields "&lt;"; outside a name,
	''' "&gt;&gt;" yields "&gt;" and a lone "&gt;" is swallowed.
	''' </summary>
	Public Shared Function GetSymbolizedText(ByVal Text As String) As String
		Dim erg As String = ""
		Dim t As Type = GetType(Greek)
		Dim nv As IReadOnlyDictionary(Of String, Integer) = EnumWrapper.GetNameValueDictionary(t, False)
		Const LOpenString As String = "<"
		Const RCloseString As String = ">"
		Dim inSymbolDetection As Boolean = False
		Dim _FormerCharWasLOpen As Boolean = False
		Dim inside As String = ""
		For i As Integer = 0 To Text.Length - 1
			Dim c As String = Text.Substring(i, 1)
			If inSymbolDetection Then
				Select Case c
					Case LOpenString
						If inside = "" Then
							erg &= LOpenString
							inSymbolDetection = False
						Else
							' A '<' after some name characters restarts the name, so "<ab<beta>"
							' decodes only "beta".
							inside = ""
						End If
					Case RCloseString
						Dim t2 As String = inside.ToLower
						Dim r As String = ""
						If nv.Keys.Contains(t2) Then
							r = ChrW(nv.Item(t2)).ToString
							' Example: "<Alpha>" looks up "alpha", and because "A" differs from
							' "a" the character is uppercased.
							If Left(t2, 1) <> Left(inside, 1) Then r = r.ToUpper
						End If
						erg &= r
						inSymbolDetection = False
						inside = ""
					Case Else
						inside &= c
				End Select
			Else
				Select Case c
					Case LOpenString
						inSymbolDetection = True
						_FormerCharWasLOpen = False
					Case RCloseString
						' _FormerCharWasLOpen actually remembers a preceding '>': "a>b" gives
						' "ab", "a>>b" gives "a>b".
						If _FormerCharWasLOpen Then
							erg &= RCloseString
							_FormerCharWasLOpen = False
						Else
							_FormerCharWasLOpen = True
						End If
					Case Else
						erg &= c
						_FormerCharWasLOpen = False
				End Select
			End If
		Next

		Return erg
	End Function

	''' <summary>
	''' Returns an empty string when the lowercased name is not in the Greek dictionary.
	''' </summary>
	Public Shared Function GetGreekLetter(ByVal Name As String) As String
		Dim r As String = ""
		Dim t As String = Name.ToLower
		Dim gnv As IReadOnlyDictionary(Of String, Integer) = EnumWrapper.GetNameValueDictionary(GetType(Greek), False)
		If gnv.Keys.Contains(t) Then
			r = ChrW(gnv.Item(t)).ToString
			If Left(t, 1) <> Left(Name, 1) Then r = r.ToUpper
		End If
		Return r
	End Function

	''' <summary>
	''' Greedily wraps each CRLF-separated line to at most MaxCharacters, first cutting longer words
	''' into chunks of that size. Example with 5: "abcdefg hi" gives "abcde" and "fg hi".
	''' </summary>
	Public Shared Function GetFormattedText(ByVal Text As String, ByVal MaxCharacters As Integer) As String
		Dim theline As List(Of String) = Nothing
		Dim result As New List(Of String)
		For Each line As String In Split(Text, vbCrLf)
			Dim words As List(Of String) = Split(line, " ").ToList
			theline = New List(Of String)
			For Each w As String In words
				Do While w.Length > MaxCharacters
					theline.Add(Left(w, MaxCharacters))
					w = Mid(w, MaxCharacters + 1)
				Loop
				theline.Add(w)
			Next
			Dim lns As String() = theline.ToArray
			Dim newline As String = ""
			For i As Integer = 0 To lns.Count - 1
				If newline = "" Then
					newline = lns(i)
				ElseIf (newline & " " & lns(i)).Length <= MaxCharacters Then
					newline &= " " & lns(i)
				Else
					result.Add(newline)
					newline = lns(i)
				End If
			Next
			' Added once per input line, so an empty input line stays an empty output line.
			result.Add(newline)
		Next
		Return Join(result.ToArray, vbCrLf)
	End Function
End Class
