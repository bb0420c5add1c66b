Imports System.Globalization

''' <summary>
''' Dies ist die Lizenz, von welcher innerhalb der Software mehrere geladen und wieder geschrieben
''' werden können, ohne die Software-Identität zu gefährden. 
''' </summary>
Public Class License

#Region "Konstanten"
    ''' <summary>
    ''' Das hier angegebene zeichen wird als Begrenzer verwendet
    ''' </summary>
    Const DelimiterOfStrings As String = "#"
#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Auf welcher Software bezieht sich diese Lizenz
    ''' </summary>
    Private _ProgramName As String = ""

    ''' <summary>
    ''' Each version part is empty, "*" or the text of a non-negative integer. The setters enforce
    ''' this, but the field initialisers bypass them.
    ''' </summary>
    Private _VersionNumberMain As String = "" 'Optionen sind: 3/ *
    Private _VersionNumberSub As String = "" 'Optionen sind: 4 / Falls Hauptversion mit *, ebenfalls *
    Private _VersionNumberRevision As String = "" 'Optionen sind: 127 / Falls Unterversion mit*, ebenfalls *

    ''' <summary>
    ''' Diese Lizenz stellende Affiliation
    ''' </summary>
    Private _LicenseProviderAffiliation As String = ""

    ''' <summary>
    ''' Diese Lizenz stellende Person
    ''' </summary>
    Private _LicenseProviderPerson As String = ""

    ''' <summary>
    ''' Diese Lizenz empfangende Affiliation
    ''' </summary>
    Private _LicenseHolderAffiliation As String = ""

    ''' <summary>
    ''' Diese Lizenz empfangende Person
    ''' </summary>
    Private _LicenseHolderPerson As String = ""

    ''' <summary>
    ''' Referenz, Zuordnungsmittel, ...
    ''' </summary>
    Private _LicenseHolderAddon As String = ""

    ''' <summary>
    ''' Gültigkeit dieser Lizenz (Von)
    ''' </summary>
    Private _LicenseBegin As Date = New Date(0)

    ''' <summary>
    ''' Gültigkeit dieser Lizenz (Bis)
    ''' </summary>
    Private _LicenseEnd As Date = New Date(0)

    ''' <summary>
    ''' Freie Definition über die Lizenzlevel
    ''' </summary>
    Private _LicenseLevel As String = ""

    ''' <summary>
    ''' Version ist älter als diese Lizens => Lizenz ungültig
    ''' </summary>
    Private _LicenseReleaseDate As Date = New Date(0)

#End Region

#Region "Konstruktoren"

    ''' <summary>
    ''' Ableiten
    ''' </summary>
    Public Sub New()
        _LicenseProviderAffiliation = "Beispiel Software AG"
        Return
    End Sub

    ''' <summary>
    ''' Expects the 13-element layout produced by CompileLicenseToStringArray. A Nothing array
    ''' leaves all fields at their defaults.
    ''' </summary>
    Public Sub New(LicenseStringArrayRepresentation As String())
        DeCompileLicense(LicenseStringArrayRepresentation)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Version ist älter als diese Lizens => Lizenz ungültig
    ''' </summary>
    Public Property LicenseReleaseDate() As Date
        Get
            Return _LicenseReleaseDate
        End Get
        Set(ByVal value As Date)
            _LicenseReleaseDate = value
        End Set
    End Property

    ''' <summary>
    ''' Freie Definition über Lizenzlevel
    ''' </summary>
    Public Property LicenseLevel() As String
        Get
            Return _LicenseLevel
        End Get
        Set(ByVal value As String)
            _LicenseLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Gültigkeit dieser Lizenz (Von)
    ''' </summary>
    Public Property LicenseBegin() As Date
        Get
            Return _LicenseBegin
        End Get
        Set(ByVal value As Date)
            _LicenseBegin = value
        End Set
    End Property

    ''' <summary>
    ''' Gültigkeit dieser Lizenz (Bis)
    ''' </summary>
    Public Property LicenseEnd() As Date
        Get
            Return _LicenseEnd
        End Get
        Set(ByVal value As Date)
            _LicenseEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Diese Lizenz stellende Affiliation
    ''' </summary>
    Public ReadOnly Property LicenseProviderAffiliation() As String
        Get
            Return _LicenseProviderAffiliation
        End Get
    End Property

    ''' <summary>
    ''' Diese Lizenz empfangende Affiliation
    ''' </summary>
    Public Property LicenseHolderAffiliation() As String
        Get
            Return _LicenseHolderAffiliation
        End Get
        Set(ByVal value As String)
            _LicenseHolderAffiliation = value
        End Set
    End Property

    ''' <summary>
    ''' Diese Lizenz empfangende Person
    ''' </summary>
    Public Property LicenseHolderPerson() As String
        Get
            Return _LicenseHolderPerson
        End Get
        Set(ByVal value As String)
            _LicenseHolderPerson = value
        End Set
    End Property

    ''' <summary>
    ''' Referenz, Zuordnungsmittel, ...
    ''' </summary>
    Public Property LicenseHolderAddon() As String
        Get
            Return _LicenseHolderAddon
        End Get
        Set(ByVal value As String)
            _LicenseHolderAddon = value
        End Set
    End Property

    ''' <summary>
    ''' Diese Lizenz stellende Person
    ''' </summary>
    Public Property LicenseProviderPerson() As String
        Get
            Return _LicenseProviderPerson
        End Get
        Set(ByVal value As String)
            _LicenseProviderPerson = value
        End Set
    End Property

    ''' <summary>
    ''' Auf welches Programm bezieht sich diese LIzenz hier
    ''' </summary>
    Public Property ProgramName() As String
        Get
            Return _ProgramName
        End Get
        Set(ByVal value As String)
            _ProgramName = value
        End Set
    End Property


#Region "Versionsnummern"

    Public Property VersionnumberMain As String
        Get

            Return _VersionNumberMain
        End Get
        Set(value As String)
            ' "*" and empty text skip the numeric check. An empty part shows up in Version as
            ' consecutive dots, for example "3..".
            If value = "*" Or value = "" Then
                _VersionNumberMain = value
            Else
                Dim i As Integer
                ' The stored value is the original text, not i. A number outside the Integer range
                ' makes CInt throw OverflowException instead of the messages below.
                If IsNumeric(value) Then
                    i = CInt(value)
                    If i >= 0 Then
                        _VersionNumberMain = value
                    Else
                        Throw New Exception("Die Nummer muss >= 0 sein.")
                    End If
                Else
                    Throw New Exception("Die Nummer muss eine Zahl >= 0 sein oder mit '*' besetzt sein.")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as VersionnumberMain: empty, "*" or a non-negative integer as text.
    ''' </summary>
    Public Property Versionnumbersub As String
        Get

            Return _VersionNumberSub
        End Get
        Set(value As String)
            If value = "*" Or value = "" Then
                _VersionNumberSub = value
            Else
                Dim i As Integer
                If IsNumeric(value) Then
                    i = CInt(value)
                    If i >= 0 Then
                        _VersionNumberSub = value
                    Else
                        Throw New Exception("Die Nummer muss >= 0 sein.")
                    End If
                Else
                    Throw New Exception("Die Nummer muss eine Zahl >= 0 sein oder mit '*' besetzt sein.")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as VersionnumberMain: empty, "*" or a non-negative integer as text.
    ''' </summary>
    Public Property VersionnumberRevision As String
        Get

            Return _VersionNumberRevision
        End Get
        Set(value As String)
            If value = "*" Or value = "" Then
                _VersionNumberRevision = value
            Else
                Dim i As Integer
                If IsNumeric(value) Then
                    i = CInt(value)
                    If i >= 0 Then
                        _VersionNumberRevision = value
                    Else
                        Throw New Exception("Die Nummer muss >= 0 sein.")
                    End If
                Else
                    Throw New Exception("Die Nummer muss eine Zahl >= 0 sein oder mit '*' besetzt sein.")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins the three parts with dots, for example "3.4.127", or "3.*.*" for a wildcard version.
    ''' </summary>
    Public ReadOnly Property Version As String
        Get
            Return _VersionNumberMain.ToString & "." & _VersionNumberSub.ToString & "." & _VersionNumberRevision.ToString
        End Get
    End Property

#End Region

#End Region

#Region "Methoden"

    Public Function CompileLicenseToStringArray() As String()
        Dim cv As New List(Of String)
        Dim dd As New CultureInfo(7) 'D-CH -/- franz
        cv.Add(_ProgramName)
        cv.Add(_VersionNumberMain)
        cv.Add(_VersionNumberSub)
        cv.Add(_VersionNumberRevision)
        cv.Add(_LicenseProviderAffiliation)
        cv.Add(_LicenseProviderPerson)
        cv.Add(_LicenseHolderAffiliation)
        cv.Add(_LicenseHolderPerson)
        cv.Add(_LicenseHolderAddon)
        ' Each date is converted with ToUniversalTime before it is formatted.
        cv.Add(_LicenseBegin.ToUniversalTime.ToString(dd))
        cv.Add(_LicenseEnd.ToUniversalTime.ToString(dd))
        cv.Add(_LicenseLevel)
        cv.Add(_LicenseReleaseDate.ToUniversalTime.ToString(dd))
        Return cv.ToArray
    End Function

    ''' <summary>
    ''' Lizenz in die Bestandteile zerlegen
    ''' </summary>
    Private Sub DeCompileLicense(Text() As String)
        ' Reads the fields by position, with i advanced before each read. An array with fewer than
        ' 13 elements throws IndexOutOfRangeException partway through, after the earlier
        ' properties are already set.
        Dim i As Integer
        Dim j As CultureInfo
        i = -1
        If Not Text Is Nothing Then
            j = New CultureInfo(7) 'D-CH - franz -/-
            i += 1
            ProgramName = CStr(Text(i))

            i += 1
            ' Goes through the property setters, so invalid version text throws here.
            VersionnumberMain = CStr(Text(i))

            i += 1
            Versionnumbersub = CStr(Text(i))

            i += 1
            VersionnumberRevision = CStr(Text(i))

            i += 1
            ' Written to the field directly because LicenseProviderAffiliation is read-only.
            _LicenseProviderAffiliation = CStr(Text(i))

            i += 1
            LicenseProviderPerson = CStr(Text(i))

            i += 1
            LicenseHolderAffiliation = CStr(Text(i))

            i += 1
            LicenseHolderPerson = CStr(Text(i))

            i += 1
            LicenseHolderAddon = CStr(Text(i))

            i += 1
            ' Date.Parse throws FormatException for text that is not a valid date in this culture.
            LicenseBegin = Date.Parse(Text(i), j)

            i += 1
            LicenseEnd = Date.Parse(Text(i), j)

            i += 1
            LicenseLevel = CStr(Text(i))

            i += 1
            LicenseReleaseDate = Date.Parse(Text(i), j)

        End If

    End Sub


#End Region

End Class
