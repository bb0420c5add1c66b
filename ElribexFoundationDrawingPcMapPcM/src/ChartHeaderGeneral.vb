''' <summary>
''' CH4 DS96 general chart header information
''' </summary>
''' <remarks></remarks>
Public Class ChartHeaderGeneral
	''' <summary>
	''' Each field backs the public property of the same name, and the setters store values without
	''' checking them.
	''' </summary>
	Protected myDFOR As String
	Protected myCOMP As String
	Protected myTIWE As Integer
	Protected myTINS As Integer
	Protected myCOLS As Integer
	Protected myROWS As Integer
	Protected mySPXV As Integer
	Protected myRODI As Byte
	Protected myCHID As String
	Protected myRESO As Short
	Protected mySCAL As Integer
	Protected myLVNO As Integer
	''' <summary>
	''' The LVNO setter is the only place this array is sized. It stays Nothing until LVNO is set
	''' above zero; until then LV reads return an empty string because the range check fails first.
	''' </summary>
	Protected myLV() As String
	Protected myTEID As String
	Protected myRESC As Short
	Protected myRESR As Short
	Protected myUNRS As String
	''' <summary>
	''' NOLV is stored on its own: setting NOLV never resizes myLV, and only LVNO does.
	''' </summary>
	Protected myNOLV As Short

	Public Sub New()
	End Sub

	Public Property DFOR() As String
		Get
			Return myDFOR
		End Get
		Set(ByVal Value As String)
			myDFOR = Value
		End Set
	End Property

	Public Property COMP() As String
		Get
			Return myCOMP
		End Get
		Set(ByVal Value As String)
			myCOMP = Value
		End Set
	End Property

	Public Property TIWE() As Integer
		Get
			Return myTIWE
		End Get
		Set(ByVal Value As Integer)
			myTIWE = Value
		End Set
	End Property

	Public Property TINS() As Integer
		Get
			Return myTINS
		End Get
		Set(ByVal Value As Integer)
			myTINS = Value
		End Set
	End Property

	Public Property COLS() As Integer
		Get
			Return myCOLS
		End Get
		Set(ByVal Value As Integer)
			myCOLS = Value
		End Set
	End Property

	Public Property ROWS() As Integer
		Get
			Return myROWS
		End Get
		Set(ByVal Value As Integer)
			myROWS = Value
		End Set
	End Property

	Public Property SPXV() As Integer
		Get
			Return mySPXV
		End Get
		Set(ByVal Value As Integer)
			mySPXV = Value
		End Set
	End Property

	Public Property RODI() As Byte
		Get
			Return myRODI
		End Get
		Set(ByVal Value As Byte)
			myRODI = Value
		End Set
	End Property

	Public Property CHID() As String
		Get
			Return myCHID
		End Get
		Set(ByVal Value As String)
			myCHID = Value
		End Set
	End Property

	Public Property RESO() As Short
		Get
			Return myRESO
		End Get
		Set(ByVal Value As Short)
			myRESO = Value
		End Set
	End Property

	Public Property SCAL() As Integer
		Get
			Return mySCAL
		End Get
		Set(ByVal Value As Integer)
			mySCAL = Value
		End Set
	End Property

	Public Property LVNO() As Integer
		Get
			Return myLVNO
		End Get
		Set(ByVal Value As Integer)
			myLVNO = Value
			' ReDim without Preserve drops any strings already stored, so set LVNO before filling
			' LV. For example, LVNO = 3 gives slots 0 to 2. A value of zero or less keeps the old
			' array, but every LV access is then refused because Index < myLVNO fails.
			If myLVNO > 0 Then ReDim myLV(myLVNO - 1)
		End Set
	End Property

	''' <summary>
	''' As the default property, header(i) means header.LV(i). A read outside 0 to LVNO-1 returns an
	''' empty string instead of throwing: with LVNO = 3, both header(3) and header(-1) give an empty
	''' string.
	''' </summary>
	Default Public Property LV(ByVal Index As Integer) As String
		Get
			If Index > -1 And Index < myLVNO Then
				Return myLV(Index)
			Else
				Return ""
			End If

		End Get
		Set(ByVal Value As String)
			' A write outside the range is dropped silently, so the caller gets no sign that LVNO
			' was too small.
			If Index > -1 And Index < myLVNO Then
				myLV(Index) = Value
			End If
		End Set
	End Property

	Public Property TEID() As String
		Get
			Return myTEID
		End Get
		Set(ByVal Value As String)
			myTEID = Value
		End Set
	End Property

	Public Property RESC() As Short
		Get
			Return myRESC
		End Get
		Set(ByVal Value As Short)
			myRESC = Value
		End Set
	End Property

	Public Property RESR() As Short
		Get
			Return myRESR
		End Get
		Set(ByVal Value As Short)
			myRESR = Value
		End Set
	End Property

	Public Property UNRS() As String
		Get
			Return myUNRS
		End Get
		Set(ByVal Value As String)
			myUNRS = Value
		End Set
	End Property

	Public Property NOLV() As Short
		Get
			Return myNOLV
		End Get
		Set(ByVal Value As Short)
			myNOLV = Value
		End Set
	End Property

End Class

''' <summary>
''' ChartKachel.SetKachelDataColor reads this value, and only when PixelNcol is 0. Colored rescales
''' each byte into ColorLow..ColorHigh. Grayed weights each three-byte pixel 0.2, 0.3, 0.5, then
''' rescales. Monochrome uses the same weights, mapping results below 160 to 0 and all others to
''' 255.
''' </summary>
Public Enum ChartColorFlag
	Colored
	Grayed
	Monochrome
End Enum

''' <summary>
''' CH4 DS96 chart header transformation information
''' </summary>
''' <remarks></remarks>
Public Class ChartHeaderTransform
	''' <summary>
	''' Four groups follow one pattern: a string, a count and a Double array sized by that count.
	''' The count setters are the only place these arrays are allocated.
	''' </summary>
	Protected myMECL As String
	Protected myNCCL As Integer
	Protected myCL() As Double
	Protected myMERP As String
	Protected myNCRP As Integer
	Protected myRP() As Double
	Protected myMELC As String
	Protected myNCLC As Integer
	Protected myLC() As Double
	Protected myMEPR As String
	Protected myNCPR As Integer
	Protected myPR() As Double

	Public Sub New()
	End Sub

	'******************* - CL ************************

	Public Property MECL() As String
		Get
			Return myMECL
		End Get
		Set(ByVal Value As String)
			myMECL = Value
		End Set
	End Property

	Public Property NCCL() As Integer
		Get
			Return myNCCL
		End Get
		Set(ByVal Value As Integer)
			myNCCL = Value
			' Reallocation clears all CL coefficients, so set NCCL before writing CL. Setting NCCL
			' to zero or less keeps the old array, but CL then refuses every index.
			If myNCCL > 0 Then ReDim myCL(myNCCL - 1)
		End Set
	End Property

	''' <summary>
	''' As the default property, transform(i) means transform.CL(i). Indexes outside 0 to NCCL-1
	''' read as 0.0 and writes there are ignored, so a missing coefficient looks the same as a
	''' stored zero.
	''' </summary>
	Default Public Property CL(ByVal Index As Integer) As Double
		Get
			If Index > -1 And Index < myNCCL Then
				Return myCL(Index)
			Else
				Return 0.0
			End If
		End Get
		Set(ByVal Value As Double)
			If Index > -1 And Index < myNCCL Then myCL(Index) = Value
		End Set
	End Property

	'******************* - RP ************************

	Public Property MERP() As String
		Get
			Return myMERP
		End Get
		Set(ByVal Value As String)
			myMERP = Value
		End Set
	End Property

	Public Property NCRP() As Integer
		Get
			Return myNCRP
		End Get
		Set(ByVal Value As Integer)
			myNCRP = Value
			' As with NCCL, a positive NCRP clears every RP value already written.
			If myNCRP > 0 Then ReDim myRP(myNCRP - 1)
		End Set
	End Property

	''' <summary>
	''' RP follows the same bounds rule as CL but is not the default property, so it must be called
	''' by name.
	''' </summary>
	Public Property RP(ByVal Index As Integer) As Double
		Get
			If Index > -1 And Index < myNCRP Then
				Return myRP(Index)
			Else
				Return 0.0
			End If
		End Get
		Set(ByVal Value As Double)
			If Index > -1 And Index < myNCRP Then myRP(Index) = Value
		End Set
	End Property

	'******************* - LC ************************

	Public Property MELC() As String
		Get
			Return myMELC
		End Get
		Set(ByVal Value As String)
			myMELC = Value
		End Set
	End Property

	Public Property NCLC() As Integer
		Get
			Return myNCLC
		End Get
		Set(ByVal Value As Integer)
			myNCLC = Value
			' A positive NCLC reallocates and clears every LC value already written.
			If myNCLC > 0 Then ReDim myLC(myNCLC - 1)
		End Set
	End Property

	Public Property LC(ByVal Index As Integer) As Double
		Get
			If Index > -1 And Index < myNCLC Then
				Return myLC(Index)
			Else
				Return 0.0
			End If
		End Get
		Set(ByVal Value As Double)
			If Index > -1 And Index < myNCLC Then myLC(Index) = Value
		End Set
	End Property

	'******************* - PR ************************

	Public Property MEPR() As String
		Get
			Return myMEPR
		End Get
		Set(ByVal Value As String)
			myMEPR = Value
		End Set
	End Property

	Public Property NCPR() As Integer
		Get
			Return myNCPR
		End Get
		Set(ByVal Value As Integer)
			myNCPR = Value
			' A positive NCPR reallocates and clears every PR value already written.
			If myNCPR > 0 Then ReDim myPR(myNCPR - 1)
		End Set
	End Property

	Public Property PR(ByVal Index As Integer) As Double
		Get
			If Index > -1 And Index < myNCPR Then
				Return myPR(Index)
			Else
				Return 0.0
			End If
		End Get
		Set(ByVal Value As Double)
			If Index > -1 And Index < myNCPR Then myPR(Index) = Value
		End Set
	End Property

End Class
