Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing

''' <summary>
''' hält die OSM-Metadaateninformation eines Datensatzes
''' </summary>
Public Class OSMDataset
    ''' <summary>
    ''' Most metadata properties are write-once. A setter only takes effect while the field
    ''' still holds its default, so the first file header wins and later values are ignored.
    ''' </summary>
    Private Const DefaultStringSetting As String = "?"
    Private Const DefaultReaderMessage As String = "kein Import aus Datei"
    Private _ReaderMessage As String = DefaultReaderMessage
    Private _Filename As String = ""
    Private _RelationSkipped As Boolean = False
    Private _Version As String = DefaultStringSetting
    Private _License As String = DefaultStringSetting
    Private _Copyright As String = DefaultStringSetting
    ''' <summary>
    ''' -1 marks an unassigned ID. The setter accepts exactly one change away from -1, and later
    ''' assignments are dropped.
    ''' </summary>
    Private _ID As Long = -1

    Public Sub New()
        'Meine Initialisierungen
        '
        _Bounds = New OSMBounds
        '-----------------------------

    End Sub
    Public Property ID() As Long
        Get
            Return _ID
        End Get
        Set(value As Long)
            If _ID = -1 Then
                _ID = value
            End If
        End Set
    End Property
    Public Property ReaderMessage() As String
        Get
            Return _ReaderMessage
        End Get
        Set(value As String)
            ' Only the first message replaces the default; later reader messages for the same
            ' dataset are ignored.
            If _ReaderMessage = DefaultReaderMessage Then
                _ReaderMessage = value
            End If
        End Set
    End Property

    Public Property Filename() As String
        Get
            Return _Filename
        End Get
        Set(value As String)
            ' An empty name counts as unset, so assigning "" leaves the property open for a
            ' later value.
            If _Filename = "" Then
                _Filename = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Herkunft der Daten
    ''' </summary>
    Public Property Copyright() As String
        Get
            Return _Copyright
        End Get
        Set(value As String)
            ' Assigning "?" itself keeps the property settable.
            If _Copyright = DefaultStringSetting Then
                _Copyright = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Formatversion von OSM
    ''' </summary>
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(value As String)
            If _Version = DefaultStringSetting Then
                _Version = value
            End If
        End Set
    End Property
    ''' <summary>
    '''  Nutzungsbedingungen
    ''' </summary>
    Public Property License() As String
        Get
            Return _License
        End Get
        Set(value As String)
            If _License = DefaultStringSetting Then
                _License = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ausdehnung des Gebietes, das die Daten abdecken, 
    ''' kann weit ausserhalb des Kartenausschnittes liegen
    ''' </summary>
    Public Property Bounds() As OSMBounds

    ''' <summary>
    ''' Registriert ob im Zuge der Extraktion einer OSM-Datei für die
    ''' Karte ein Bereich ausserhalb des inneren Kartenbereiches 
    ''' (gemäss bounds, durch Value-Tag eingeblerendet) lag und die
    ''' entsprechenden Relations daher ausgelassen wurden
    ''' </summary>
    Public Property RelationSkipped As Boolean
        Get
            Return _RelationSkipped
        End Get
        Set(value As Boolean)
            ' This is a sticky flag: once true it stays true, so one skipped area marks the
            ' whole dataset.
            If Not _RelationSkipped Then
                _RelationSkipped = value
            End If
        End Set
    End Property
End Class
