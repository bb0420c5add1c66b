' Splits a UTM reference text into zone, band, 100 km square and relative easting and northing in
' metres. Every constructor funnels into Init. The PlanePoint and component constructors first
' build the reference text through CoordinateSystems with 8 as the digit argument. Init
' upper-cases the text and lets CalculateValues fill the fields. Message is kept only when
' CalculateValues returns 0, but fields set before a failing step remain, so a failed parse can
' leave Zone, Band or Square filled while Message stays empty.
Imports System.Math
Imports System.Enum
Imports Elribex.Foundation.Cartographics.CoordinateTransformation


''' <summary>
''' effizientere Darstellung der UTM-Meldung mit Spezialisierungen
''' </summary>
Public Class UTMMessage

    Private _Zone As Integer = 0
    Private _Band As String = ""
    Private _Square As String = ""
    Private _RelNorthing As Double = 0.0
    Private _RelEasting As Double = 0.0
    Private _Message As String = ""
    Private _ValueString As String = ""

    Public Sub New(ByVal UTMMessage As String)
        Init(UTMMessage)
    End Sub

    Public Sub New(ByVal pp As CoordinateTransformation.PlanePoint)
        ' Projects the plane point with the WGS84 datum before parsing.
        Dim UTMref As String = CoordinateTransformation.CoordinateSystems.ProjectUTM2UTMREF(pp.Easting, pp.Northing, pp.Zone, CoordinateTransformation.GeoDatum.WGS84, 8, False)
        Init(UTMref)
    End Sub

    Public Sub New(ByVal Zone As Integer, ByVal Band As String, ByVal Square As String, ByVal RelEasting As Double, ByVal RelNorthing As Double)
        ' CShort throws an OverflowException here when Zone lies outside the Short range.
        Dim UTMref As String = CoordinateTransformation.CoordinateSystems.GetUTMREF(CShort(Zone), Band, Square, RelEasting, RelNorthing, 8, False)
        Init(UTMref)
    End Sub

    Public Sub New(ByVal Zbq As String, ByVal RelEasting As Double, ByVal RelNorthing As Double)
        Dim UTMref As String = CoordinateTransformation.CoordinateSystems.GetUTMREF(Zbq, RelEasting, RelNorthing, 8, False)
        Init(UTMref)
    End Sub

    Private Sub Init(ByVal UTMMessage As String)

        ' Nothing leaves every field at its initial value. Upper-casing makes Band and Square
        ' capital letters.
        If Not (UTMMessage Is Nothing) Then
            UTMMessage = UTMMessage.ToUpper()
            Dim _err As Integer = CalculateValues(UTMMessage)
            If _err = 0 Then
                _Message = UTMMessage
            End If
        End If

    End Sub


    Private Function CalculateValues(ByVal UTMMessage As String) As Integer
        ' Rückgabe: 0=kein Fehler,
        ' 1=UTM-Meldung zu kurz,2=Fehler Zone,3=Easting und Northing nicht vollständig,4=Fehler Easting und/oder Northing 
        '
        ' Differnz 5 ... bis zum Ende ="ValueString" als Gesamtstring für REL-Koordinate

        If UTMMessage.Length() < 6 Then

            ' Six characters is the shortest form: one zone digit, a band letter, two square
            ' letters and one digit each for easting and northing.
            Return 1   '    UTM-Meldung zu kurz

        Else

            Dim zl As Integer = 1
            ' A digit in the second position means a two-digit zone, for example "32U..." gives
            ' zl=2, while "4Q..." gives zl=1.
            If IsNumeric(UTMMessage.Substring(1, 1)) Then zl = 2

            Try
                _Zone = Short.Parse(UTMMessage.Substring(0, zl))
            Catch
                _Zone = 0
                ' Zone is reset to 0 on failure, but Band and Square keep earlier values.
                Return 2
            End Try

            _Band = UTMMessage.Substring(zl, 1)
            _Square = UTMMessage.Substring(zl + 1, 2)
            ' Everything after the square is the digit block, and its first half is easting and
            ' its second half northing.
            _ValueString = UTMMessage.Substring(zl + 3)


            If _ValueString.Length() Mod 2 = 1 Then
                ' Es müsste eine ungerade Anzahl von Ziffern vorliegen
                Return 3                                  '   Fehler ValueString

            End If

            Dim RelEastingString As String
            Dim RelNorthingString As String
            ' An even-length block is split into equal halves, for example "12345678" gives "1234"
            ' and "5678".
            Dim tl As Integer = _ValueString.Length() \ 2

            Dim REString As String = _ValueString.Substring(0, tl)
            Dim RNString As String = _ValueString.Substring(tl, tl)

            RelEastingString = REString.Trim()
            RelNorthingString = RNString.Trim()

            Try
                ' Scales the digits to metres inside the 100 km square: "1234" becomes 1234·10^1 =
                ' 12340 m, "123" becomes 12300 m.
                _RelEasting = Double.Parse(RelEastingString) * 10 ^ (5 - RelEastingString.Length())
            Catch
                Return 4    '   Fehler Easting
            End Try

            Try
                _RelNorthing = Double.Parse(RelNorthingString) * 10 ^ (5 - RelNorthingString.Length())
            Catch
                Return 4       ' Fehler Northing
            End Try

            Return 0            '    gibt keinen Fehler
        End If
    End Function

    ReadOnly Property Zone() As Integer
        Get
            Return _Zone
        End Get
    End Property

    ReadOnly Property Band() As String
        Get
            Return _Band
        End Get
    End Property

    ReadOnly Property Square() As String
        Get
            Return _Square
        End Get
    End Property

    ReadOnly Property ValueString() As String
        Get
            Return _ValueString
        End Get
    End Property

    ReadOnly Property RelNorthing() As Double
        Get
            Return _RelNorthing
        End Get
    End Property

    ReadOnly Property RelEasting() As Double
        Get
            Return _RelEasting
        End Get
    End Property

    ReadOnly Property Message() As String
        Get
            Return _Message
        End Get
    End Property

    ReadOnly Property Valid() As Boolean
        Get
            ' Checks the stored Message on each call, so a failed parse, whose Message is empty,
            ' is judged by that empty text.
            Return CoordinateSystems.IsValidUTMREF(_Message)
        End Get
    End Property

    ReadOnly Property Token() As String
        ' gibt den Anfangs-Schluessel des UTM-Bezuges als String zurück 
        ' aus Zahl und Bandname und Quadrat einschliesslich dazwischenliegender normierter 0
        Get
            ' The zone is written without padding, for example 32, "U", "NA" give "32UNA".
            Return Strings.Format(_Zone, "0") & _Band.ToString() & _Square.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Declared without Overrides, so it hides Object.ToString, and a call through an Object-typed
    ''' reference does not reach it. It returns an empty text when parsing failed.
    ''' </summary>
    Public Function ToString() As String
        Return _Message
    End Function

End Class
