''' <summary>
''' Bundles six header sections into one object. Each section is created empty when the header is
''' built and can be swapped whole through its property. Bounding keeps four numbered groups of
''' values. Color and Geodetic size their arrays from a count property, so the count must be set
''' before any entry is written. Their indexers check against that count, so an index outside it
''' reads 0 and a write to it is ignored. Legend is a plain set of auto-properties.
''' </summary>
Public Class ChartHeader

    ''' <summary>
    ''' Each field starts as a new instance, so a fresh header never yields Nothing from these
    ''' properties unless a setter is given Nothing.
    ''' </summary>
    Protected myGeneral As New ChartHeaderGeneral
    Protected myGeodetic As New ChartHeaderGeodetic
    Protected myTransform As New ChartHeaderTransform
    Protected myBounding As New ChartHeaderBounding
    Protected myColor As New ChartHeaderColor
    Protected myLegend As New ChartHeaderLegend

    Public Property General() As ChartHeaderGeneral
        Get
            Return myGeneral
        End Get
        Set(ByVal Value As ChartHeaderGeneral)
            myGeneral = Value
        End Set
    End Property

    Public Property Geodetic() As ChartHeaderGeodetic
        Get
            Return myGeodetic
        End Get
        Set(ByVal Value As ChartHeaderGeodetic)
            myGeodetic = Value
        End Set
    End Property

    Public Property Transform() As ChartHeaderTransform
        Get
            Return myTransform
        End Get
        Set(ByVal Value As ChartHeaderTransform)
            myTransform = Value
        End Set
    End Property

    Public Property Bounding() As ChartHeaderBounding
        Get
            Return myBounding
        End Get
        Set(ByVal Value As ChartHeaderBounding)
            myBounding = Value
        End Set
    End Property

    ''' <summary>
    ''' Because ChartHeaderColor is a class, assigning a new one replaces the palette for later
    ''' readers, while anyone holding the old reference keeps the old arrays.
    ''' </summary>
    Public Property Color() As ChartHeaderColor
        Get
            Return myColor
        End Get
        Set(ByVal Value As ChartHeaderColor)
            myColor = Value
        End Set
    End Property

    Public Property Legend() As ChartHeaderLegend
        Get
            Return myLegend
        End Get
        Set(ByVal Value As ChartHeaderLegend)
            myLegend = Value
        End Set
    End Property

End Class

''' <summary>
''' Stores four numbered groups, each of two Doubles and two Integers. Nothing ties the groups
''' together or checks their values.
''' </summary>
Public Class ChartHeaderBounding

    ''' <summary>
    ''' Like every field here, this stays 0 until assigned.
    ''' </summary>
    Protected myLON1 As Double
    Protected myLAT1 As Double
    Protected myPCO1 As Integer
    Protected myPRO1 As Integer

    Protected myLON2 As Double
    Protected myLAT2 As Double
    Protected myPCO2 As Integer
    Protected myPRO2 As Integer

    Protected myLON3 As Double
    Protected myLAT3 As Double
    Protected myPCO3 As Integer
    Protected myPRO3 As Integer

    Protected myLON4 As Double
    Protected myLAT4 As Double
    Protected myPCO4 As Integer
    Protected myPRO4 As Integer

    Public Property LON1() As Double
        Get
            Return myLON1
        End Get
        Set(ByVal Value As Double)
            myLON1 = Value
        End Set
    End Property

    Public Property LAT1() As Double
        Get
            Return myLAT1
        End Get
        Set(ByVal Value As Double)
            myLAT1 = Value
        End Set
    End Property

    Public Property PCO1() As Integer
        Get
            Return myPCO1
        End Get
        Set(ByVal Value As Integer)
            myPCO1 = Value
        End Set
    End Property

    Public Property PRO1() As Integer
        Get
            Return myPRO1
        End Get
        Set(ByVal Value As Integer)
            myPRO1 = Value
        End Set
    End Property

    Public Property LON2() As Double
        Get
            Return myLON2
        End Get
        Set(ByVal Value As Double)
            myLON2 = Value
        End Set
    End Property

    Public Property LAT2() As Double
        Get
            Return myLAT2
        End Get
        Set(ByVal Value As Double)
            myLAT2 = Value
        End Set
    End Property

    Public Property PCO2() As Integer
        Get
            Return myPCO2
        End Get
        Set(ByVal Value As Integer)
            myPCO2 = Value
        End Set
    End Property

    Public Property PRO2() As Integer
        Get
            Return myPRO2
        End Get
        Set(ByVal Value As Integer)
            myPRO2 = Value
        End Set
    End Property

    Public Property LON3() As Double
        Get
            Return myLON3
        End Get
        Set(ByVal Value As Double)
            myLON3 = Value
        End Set
    End Property

    Public Property LAT3() As Double
        Get
            Return myLAT3
        End Get
        Set(ByVal Value As Double)
            myLAT3 = Value
        End Set
    End Property

    Public Property PCO3() As Integer
        Get
            Return myPCO3
        End Get
        Set(ByVal Value As Integer)
            myPCO3 = Value
        End Set
    End Property

    Public Property PRO3() As Integer
        Get
            Return myPRO3
        End Get
        Set(ByVal Value As Integer)
            myPRO3 = Value
        End Set
    End Property

    Public Property LON4() As Double
        Get
            Return myLON4
        End Get
        Set(ByVal Value As Double)
            myLON4 = Value
        End Set
    End Property

    Public Property LAT4() As Double
        Get
            Return myLAT4
        End Get
        Set(ByVal Value As Double)
            myLAT4 = Value
        End Set
    End Property

    Public Property PCO4() As Integer
        Get
            Return myPCO4
        End Get
        Set(ByVal Value As Integer)
            myPCO4 = Value
        End Set
    End Property

    Public Property PRO4() As Integer
        Get
            Return myPRO4
        End Get
        Set(ByVal Value As Integer)
            myPRO4 = Value
        End Set
    End Property

End Class


''' <summary>
''' Keeps three parallel byte arrays whose length is set only by assigning NCOL.
''' </summary>
Public Class ChartHeaderColor

    ''' <summary>
    ''' Stored exactly as given, with no check against NCOL or the arrays.
    ''' </summary>
    Protected myCODE As String
    Protected myNCOL As Integer

    Protected myR() As Byte
    Protected myG() As Byte
    Protected myB() As Byte

    Public Property CODE() As String
        Get
            Return myCODE
        End Get
        Set(ByVal Value As String)
            myCODE = Value
        End Set
    End Property

    Public Property NCOL() As Integer
        Get
            Return myNCOL
        End Get
        Set(ByVal Value As Integer)
            ' Assigning NCOL uses ReDim without Preserve, so all three arrays are replaced and
            ' every earlier entry is reset to 0. For example, setting NCOL = 4 gives valid indices
            ' 0 to 3.
            myNCOL = Value
            ' A zero or negative count skips reallocation and leaves the old arrays in place.
            ' Because myNCOL is now at most 0, no index can pass the range test, so the palette
            ' behaves as empty.
            If myNCOL > 0 Then
                ReDim myR(0 To myNCOL - 1)
                ReDim myG(0 To myNCOL - 1)
                ReDim myB(0 To myNCOL - 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As the default property, color(i) means R(i). Before NCOL is set, myNCOL is 0, so every read
    ''' returns 0 and the unallocated array is never touched.
    ''' </summary>
    Default Public Property R(ByVal Index As Integer) As Byte
        Get
            ' The test uses myNCOL rather than the array length. With NCOL = 4, index 4 or -1
            ' returns 0, which looks the same as a stored 0.
            If Index > -1 And Index < myNCOL Then
                Return myR(Index)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Byte)
            ' An out-of-range write is silently dropped, so setting entries before NCOL loses
            ' them.
            If Index > -1 And Index < myNCOL Then
                myR(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same range rule as R, but G and B must be named explicitly since only R is the default.
    ''' </summary>
    Public Property G(ByVal Index As Integer) As Byte
        Get
            If Index > -1 And Index < myNCOL Then
                Return myG(Index)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Byte)
            If Index > -1 And Index < myNCOL Then
                myG(Index) = Value
            End If
        End Set
    End Property

    Public Property B(ByVal Index As Integer) As Byte
        Get
            If Index > -1 And Index < myNCOL Then
                Return myB(Index)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Byte)
            If Index > -1 And Index < myNCOL Then
                myB(Index) = Value
            End If
        End Set
    End Property

End Class

''' <summary>
''' Holds three strings plus a Double array whose size follows PRNO, using the same pattern as
''' ChartHeaderColor.
''' </summary>
Public Class ChartHeaderGeodetic

    Protected myELLI As String
    Protected myGDAT As String
    Protected myPROJ As String
    Protected myPRNO As Integer

    Protected myPR() As Double

    Public Property ELLI() As String
        Get
            Return myELLI
        End Get
        Set(ByVal Value As String)
            myELLI = Value
        End Set
    End Property

    Public Property GDAT() As String
        Get
            Return myGDAT
        End Get
        Set(ByVal Value As String)
            myGDAT = Value
        End Set
    End Property

    Public Property PROJ() As String
        Get
            Return myPROJ
        End Get
        Set(ByVal Value As String)
            myPROJ = Value
        End Set
    End Property

    Public Property PRNO() As Integer
        Get
            Return myPRNO
        End Get
        Set(ByVal Value As Integer)
            ' ReDim without Preserve clears any coefficients already stored, so assign PRNO first
            ' and fill PR afterwards.
            myPRNO = Value
            ' A count of 0 or less keeps the previous array, but myPRNO then blocks every index.
            If myPRNO > 0 Then
                ReDim myPR(0 To myPRNO - 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As the default property, geodetic(i) means PR(i). For indices below 0 or at or above PRNO it
    ''' returns 0 and ignores writes.
    ''' </summary>
    Default Public Property PR(ByVal Index As Integer) As Double
        Get
            If Index > -1 And Index < myPRNO Then
                Return myPR(Index)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            If Index > -1 And Index < myPRNO Then
                myPR(Index) = Value
            End If
        End Set
    End Property


End Class

''' <summary>
''' Uses only auto-implemented properties, with no allocation or range checks. Strings default to
''' Nothing and numbers to 0. Chart's GetKachel and DrawPcMapDataChart read TIWE, TINS, COLS, ROWS,
''' SPXV and RODI from General, not from these same-named properties.
''' </summary>
Public Class ChartHeaderLegend

    Public Property DFOR() As String

    Public Property COMP() As String

    Public Property RESO() As Integer

    Public Property TIWE() As Short

    Public Property TINS() As Short

    Public Property COLS() As Short

    Public Property ROWS() As Short

    Public Property SPXV() As Short

    Public Property RODI() As Byte

End Class
