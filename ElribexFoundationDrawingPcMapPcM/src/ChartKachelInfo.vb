''' <summary>
''' CH4 DS96 Kachelinformation
''' </summary>
''' <remarks></remarks>
Public Class ChartKachelInfo
	Protected myTIWE As Integer
	Protected myTINS As Integer
	''' <summary>
	''' Both matrices have the same TIWE by TINS bounds and are indexed (x, y).
	''' </summary>
	Protected myTIM(,) As Integer
	Protected myTLM(,) As Integer

	Public Sub New()
	End Sub

	Public Property TIWE() As Integer
		Get
			Return myTIWE
		End Get
		Set(ByVal Value As Integer)
			myTIWE = Value
			' Allocation needs both counts positive, so setting TIWE and then TINS creates the
			' matrices on the second set. Any later change to either count clears both. For
			' example, TIWE = 4 and TINS = 2 give 4 by 2 matrices.
			If myTINS > 0 And myTIWE > 0 Then
				ReDim myTIM(myTIWE - 1, myTINS - 1)
				ReDim myTLM(myTIWE - 1, myTINS - 1)
			End If
		End Set
	End Property

	Public Property TINS() As Integer
		Get
			Return myTINS
		End Get
		Set(ByVal Value As Integer)
			myTINS = Value
			If myTINS > 0 And myTIWE > 0 Then
				ReDim myTIM(myTIWE - 1, myTINS - 1)
				ReDim myTLM(myTIWE - 1, myTINS - 1)
			End If
		End Set
	End Property

	Default Public Property TIM(ByVal x As Integer, ByVal y As Integer) As Integer
		Get
			' A read out of range, or before allocation, returns 0, and a write there is ignored.
			If x > -1 And x < myTIWE And y > -1 And y < myTINS Then
				Return myTIM(x, y)
			Else
				Return 0
			End If

		End Get
		Set(ByVal Value As Integer)
			If x > -1 And x < myTIWE And y > -1 And y < myTINS Then
				myTIM(x, y) = Value
			End If
		End Set
	End Property

	Public Property TLM(ByVal x As Integer, ByVal y As Integer) As Integer
		Get
			If x > -1 And x < myTIWE And y > -1 And y < myTINS Then
				Return myTLM(x, y)
			Else
				Return 0
			End If

		End Get
		Set(ByVal Value As Integer)
			If x > -1 And x < myTIWE And y > -1 And y < myTINS Then
				myTLM(x, y) = Value
			End If
		End Set
	End Property

End Class
