' Shows two things in a ribbon form: the messages of an XMLLogging instance and the contents of a
' compiled XmlSchemaSet, each in its own grid under its own ribbon tab. The constructor only
' stores both sources. Load closes the form when neither is given, and Shown builds everything
' through RefreshControls. RefreshControls rebuilds both grids and then calls RefreshStatus, which
' enables each tab only when its source exists and makes only the grid of the selected tab
' visible. Ribbon toggles copy their pressed state into the Show* fields and trigger a full
' rebuild. The English column enums address cells, and the German ones supply the header captions.
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Schema
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.XML

Public Class XMLLoggerViewer
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm


    ''' <summary>
    ''' Applied to the ribbon in Load, so SetActiveTab must be called before the form loads to have
    ''' any effect.
    ''' </summary>
    Private TheActiveTab As RibbonTab = ribtabMessageTable
    ''' <summary>
    ''' When True, rows of messages with LogType Error are kept in the message grid; messages with
    ''' LogType unset are added no matter what this and ShowInformation say.
    ''' </summary>
    Private ShowError As Boolean = True
    Private ShowInformation As Boolean = True
    ''' <summary>
    ''' The three schema view flags are independent, and any combination may be True at once; each
    ''' enabled view appends its rows below the previous one, and the last enabled view sets the
    ''' column widths.
    ''' </summary>
    Private ShowRootElements As Boolean = False
    Private ShowElements As Boolean = False
    Private ShowSchemes As Boolean = True
    ''' <summary>
    ''' Overwritten while the schema grid is rebuilt; RefreshControls copies it into
    ''' ribtxtSchemaFolder only after that rebuild.
    ''' </summary>
    Private Folder As String = ""
    Private _Logger As XMLLogging = Nothing
    Private _Schemaset As System.Xml.Schema.XmlSchemaSet = Nothing

    ''' <summary>
    ''' Cell indices of the message grid. Columns are created from the names of ColMesDE in the
    ''' order EnumWrapper.GetNameList returns them, so both enums must keep the same members at the
    ''' same positions.
    ''' </summary>
    Private Enum ColMes
        ' Fehlermeldungs-Spalten
        Nr = 0
        MessageType = 1
        Message = 2
        Context = 3
        Filename = 4
        RootElement = 5
        Element = 6
        TimeInstant = 7
    End Enum

    Private Enum ColMesDE
        ' Fehlermeldungs-Spalten
        Nr = 0
        Typ = 1
        Meldung = 2
        Kontext = 3
        Dateiname = 4
        RootElement = 5
        Element = 6
        Zeitpunkt = 7
    End Enum

    ''' <summary>
    ''' Cell indices of the schema grid, parallel to ColSchemaDE in the same way that ColMes is
    ''' parallel to ColMesDE.
    ''' </summary>
    Private Enum ColSchema
        ' Schema-Spalten
        Nr = 0
        Prefix = 1
        Name = 2
        Type = 3
        [Namespace] = 4
        SourceFile = 5
        Dependencies = 6
    End Enum

    Private Enum ColSchemaDE
        ' Schema-Spalten
        Nr = 0
        Prefix = 1
        Name = 2
        Typ = 3
        [Namespace] = 4
        Quelldatei = 5
        Abhängigkeit = 6
    End Enum

    ''' <summary>
    ''' Either argument may be Nothing. The fields are assigned directly rather than through the
    ''' properties, so no grid is built here; the first build happens in the Shown handler.
    ''' </summary>
    Public Sub New(Logger As XMLLogging, SchemaSet As System.Xml.Schema.XmlSchemaSet)

        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = "Anzeige des eines XML-Katalogs und von Meldungen des XML-Loggers"
        Me.StartPosition = FormStartPosition.CenterScreen

        ' Add any initialization after the InitializeComponent() call.
        _Logger = Logger
        _Schemaset = SchemaSet
        SetToolTipps()
        Me.AddContextMenuToControl(Me.Controls)
    End Sub

    ''' <summary>
    ''' Column tool tips are registered by column index from the English enums, so they match the
    ''' positions that the refresh methods later give the columns.
    ''' </summary>
    Private Sub SetToolTipps()
        Me.SetToolTip(ribtogMessagesShowError, "Ein-/Ausblenden der Fehlermeldungen in der Liste der Meldungen")
        Me.SetToolTip(ribtogMessagesShowInformation, "Ein-/Ausblenden der Informationen in der Liste der Meldungen")

        Me.SetToolTip(grdMessage, ColMes.Nr, "Nummer der Meldung")
        Me.SetToolTip(grdMessage, ColMes.MessageType, "Art der Meldung (Fehler, Information oder unbekannt [?]")
        Me.SetToolTip(grdMessage, ColMes.Message, "Text der Meldung")
        Me.SetToolTip(grdMessage, ColMes.Context, "Kontext, in dem die Meldung hinzugefügt wurde (na = nicht anwendbar)")
        Me.SetToolTip(grdMessage, ColMes.Element, "Name des XML Elements oder Typs, das die Meldung betrifft (na = nicht anwendbar)")
        Me.SetToolTip(grdMessage, ColMes.RootElement, "Name des XML Root-Elements, das die Meldung betrifft (na = nicht anwendbar)")
        Me.SetToolTip(grdMessage, ColMes.Filename, "Datei- oder Verzeichnisname, mit dem die Meldung im Zusammenhang steht (na = nicht anwendbar)")
        Me.SetToolTip(grdMessage, ColMes.TimeInstant, "Zeitpunkt, an dem die Meldung erzeugt wurde")

        Me.SetToolTip(ribtogSchemaShowRoots, "Anzeige der Liste der Root-Elemente im Schema-Katalog")
        Me.SetToolTip(ribtogSchemaShowSchemas, "Anzeige der Liste der Schemas im Schema-Katalog")
        Me.SetToolTip(ribtogSchemaShowTypes, "Anzeige der Liste der Complex- und Simple Types")
        Me.SetToolTip(ribtxtSchemaFolder, "Verzeichnis, aus dem der Schema-Katalog gelesen wurde")
        Me.SetToolTip(ribtxtSchemeCount, "Anzahl der Schemas im Schema-Katalog")

        Me.SetToolTip(grdSchema, ColSchema.Nr, "Laufende Nummer")
        Me.SetToolTip(grdSchema, ColSchema.Type, "Art des Typs: Complex oder Simple")
        Me.SetToolTip(grdSchema, ColSchema.SourceFile, "Datei aus dem das Schema gelesen wurde")
        Me.SetToolTip(grdSchema, ColSchema.Prefix, "Präfix (Prefix) des Schemas")
        Me.SetToolTip(grdSchema, ColSchema.Namespace, "Namensraum (Namespace) des Schemas")
        Me.SetToolTip(grdSchema, ColSchema.Name, "Name")

    End Sub

    ''' <summary>
    ''' Only "Meldung" and "Schema" are recognised; any other name leaves the previous choice in
    ''' place.
    ''' </summary>
    Public Sub SetActiveTab(Tabname As String)
        Select Case Tabname
            Case "Meldung"
                TheActiveTab = ribtabMessageTable
            Case "Schema"
                TheActiveTab = ribtabSchemaTable
        End Select
    End Sub
    ''' <summary>
    ''' The setter rebuilds only the message grid; tab clickability is not updated until the next
    ''' RefreshStatus or RefreshControls.
    ''' </summary>
    Public Property Logger() As XMLLogging
        Get
            Return _Logger
        End Get
        Set(value As XMLLogging)
            _Logger = value
            RefreshMessageGrid()
        End Set
    End Property

    ''' <summary>
    ''' The setter rebuilds only the schema grid; the schema count and folder boxes are updated only
    ''' by RefreshControls.
    ''' </summary>
    Public Property Schemaset() As System.Xml.Schema.XmlSchemaSet
        Get
            Return _Schemaset
        End Get
        Set(value As System.Xml.Schema.XmlSchemaSet)
            _Schemaset = value
            RefreshSchemaSetGrid()
        End Set
    End Property


    ''' <summary>
    ''' If no schema set is present, the count box keeps its previous text. The schema grid must be
    ''' rebuilt before Folder is copied, because the rebuild is what sets Folder.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        MyBase.RefreshControls()
        If _Schemaset IsNot Nothing Then
            ribtxtSchemeCount.Text = _Schemaset.Schemas.Count.ToString
        End If
        RefreshMessageGrid()
        RefreshSchemaSetGrid()
        ribtxtSchemaFolder.Text = Folder
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' For any tab other than the two data tabs, including no selection, both grids are hidden.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()
        Dim aktuelleRegisterkarte = C1Ribbon1.SelectedTab
        ribtabMessageTable.Clickable = _Logger IsNot Nothing
        ribtabSchemaTable.Clickable = _Schemaset IsNot Nothing
        If aktuelleRegisterkarte Is ribtabMessageTable Then
            grdMessage.Visible = True
            grdSchema.Visible = False
        ElseIf aktuelleRegisterkarte Is ribtabSchemaTable Then
            grdMessage.Visible = False
            grdSchema.Visible = True
        Else
            grdMessage.Visible = False
            grdSchema.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' An empty or uncompiled set reduces the grid to one cell holding a notice. Otherwise the
    ''' method writes a header row from the ColSchemaDE names, maps each target namespace to a
    ''' prefix, and appends rows for each enabled view.
    ''' </summary>
    Private Sub RefreshSchemaSetGrid()
        ' Inhalt der Flexgrids definieren:
        With grdSchema
            ' Painting stays off for the whole rebuild and is switched back on as the last step,
            ' so the grid paints only once.
            .Redraw = False
            .ScrollBars = ScrollBars.Vertical
            .Dock = DockStyle.Fill
            .ExtendLastCol = True
            .AllowEditing = False
            Dim rowSchemaHeader As Row
            ' GlobalElements and GlobalTypes of an XmlSchemaSet are filled only by compilation, so
            ' the element and type views depend on this check.
            If Schemaset Is Nothing OrElse Schemaset.IsCompiled = False Then
                .Rows.Count = 1
                .Cols.Count = 1
                rowSchemaHeader = .Rows(0)
                rowSchemaHeader(0) = "Der Schema-Katalog ist nicht valide"
            Else
                .Rows.Count = 1
                .Rows.Fixed = 1
                ' Clearing the columns and then adding one per enum name gives exactly as many
                ' columns as ColSchemaDE has members.
                .Cols.Count = 0
                For Each Name As String In EnumWrapper.GetNameList(GetType(ColSchemaDE), False)
                    Dim objCol As Column = .Cols.Add
                    objCol(0) = Name
                Next

                ' Maps a target namespace to the prefix that its own schema binds to it in an
                ' xmlns declaration. The first schema to register a namespace wins, and a schema
                ' that binds no prefix to its target namespace adds nothing.
                Dim NamespaceHash As New Dictionary(Of String, String)

                ' Lese alle bekannten Namespaces
                For Each r In _Schemaset.Schemas
                    Dim Schema As XmlSchema = DirectCast(r, XmlSchema)
                    Dim Namespaces As XmlQualifiedName() = Schema.Namespaces.ToArray
                    Dim tns As String = Schema.TargetNamespace

                    ' Reassigned for every schema, so Folder ends up as the directory of the last
                    ' schema that is enumerated.
                    Folder = System.IO.Path.GetDirectoryName(Schema.SourceUri)
                    For Each Namespc In Namespaces
                        ' Example: a schema with targetNamespace "urn:a" that declares
                        ' xmlns:a="urn:a" adds the entry "urn:a" → "a".
                        If (Namespc.Namespace = tns) Then
                            If (NamespaceHash.ContainsKey(tns) = False) Then
                                NamespaceHash.Add(tns, Namespc.Name)
                            End If
                        End If
                    Next

                Next
                ' Verschiedene Ansichten ...
                If ShowSchemes Then
                    ' In the schema view, a width of 0 hides the Name and Type columns, and each
                    ' schema produces one row.
                    .Cols(ColSchema.Nr).Width = 38
                    .Cols(ColSchema.Prefix).Width = 80
                    .Cols(ColSchema.Name).Width = 0
                    .Cols(ColSchema.Namespace).Width = 400
                    .Cols(ColSchema.SourceFile).Width = 300
                    .Cols(ColSchema.Type).Width = 0
                    Dim Counter As Integer = 0
                    For Each r In _Schemaset.Schemas
                        Dim Schema As XmlSchema = DirectCast(r, XmlSchema)
                        Counter += 1
                        Dim Namespaces As XmlQualifiedName() = Schema.Namespaces.ToArray
                        Dim Prefixes As String = ""
                        Dim Filename As String = ""
                        Dim Types As String = ""
                        Dim Depends As String = ""
                        Depends = Schema.TargetNamespace
                        Filename = System.IO.Path.GetFileName(Schema.SourceUri)
                        For Each Namespc In Namespaces
                            ' Dependencies collects the prefixes of the other namespaces this
                            ' schema declares, but only those that are the target of some schema
                            ' in the set. Example: a schema targeting urn:a that also declares
                            ' urn:b, which is another schema's target registered with prefix b,
                            ' gets "b". Declared namespaces with no entry in NamespaceHash are
                            ' skipped.
                            If (Namespc.Namespace <> Depends) Then
                                If NamespaceHash.Keys.Contains(Namespc.Namespace) Then
                                    If Prefixes <> "" Then
                                        Prefixes = Prefixes & ", "
                                    End If
                                    Prefixes = Prefixes & NamespaceHash(Namespc.Namespace)
                                End If
                            End If
                        Next

                        Dim objRow As Row = .Rows.Add()
                        objRow(ColSchema.Nr) = Counter
                        ' "?" marks a schema that declares no prefix for its own target namespace.
                        objRow(ColSchema.Prefix) = If(Depends IsNot Nothing AndAlso NamespaceHash.ContainsKey(Depends), NamespaceHash(Depends), "?")
                        objRow(ColSchema.Namespace) = Depends
                        objRow(ColSchema.SourceFile) = Filename
                        objRow(ColSchema.Dependencies) = Prefixes
                    Next
                End If
                If ShowRootElements Then
                    ' Root element view: one row per global element, with the namespace and local
                    ' name split out of the qualified name.
                    .Cols(ColSchema.Nr).Width = 38
                    .Cols(ColSchema.Prefix).Width = 80
                    .Cols(ColSchema.Name).Width = 200
                    .Cols(ColSchema.Namespace).Width = 400
                    .Cols(ColSchema.Dependencies).Width = 0
                    .Cols(ColSchema.SourceFile).Width = 0
                    .Cols(ColSchema.Type).Width = 0
                    Dim Counter As Integer = 0
                    ' Each pass enumerates Names again and takes the i-th item, so rows follow the
                    ' enumeration order of the table.
                    For i As Integer = 0 To _Schemaset.GlobalElements.Names.Count - 1
                        Counter += 1
                        Dim s As String = _Schemaset.GlobalElements.Names.Cast(Of Object)().ElementAtOrDefault(i).ToString
                        ' XmlQualifiedName.ToString gives "namespace:name", and splitting at the
                        ' last colon keeps colons inside the namespace intact. Example:
                        ' "urn:a:Order" gives pos 6, namespace "urn:a" and name "Order". A name
                        ' without a namespace, such as "Order", gives pos 0, namespace "" and name
                        ' "Order".
                        Dim pos As Integer = InStrRev(s, ":")
                        Dim prefix As String = Strings.Left(s, Math.Max(pos - 1, 0))
                        Dim name As String = Mid(s, pos + 1)
                        Dim Präfix As String = "?"
                        ' Despite its name, prefix holds the namespace URI here; the mapped prefix
                        ' goes into Präfix, which stays "?" for an unregistered namespace.
                        If NamespaceHash.Keys.Contains(prefix) Then
                            Präfix = NamespaceHash(prefix)
                        End If
                        Dim objRow As Row = .Rows.Add()
                        objRow(ColSchema.Nr) = Counter
                        objRow(ColSchema.Prefix) = Präfix
                        objRow(ColSchema.Name) = name
                        objRow(ColSchema.Namespace) = prefix
                        ' The parsed parts are stored on the row so that a selection change can
                        ' retrieve them. Number is the zero-based index i, while the Nr cell shows
                        ' Counter, which equals i + 1.
                        Dim field As New FieldEntity With {.Number = i, .Prefix = Präfix, .Type = "RootElement", .Namespace = prefix, .Name = name}
                        objRow.UserData = field
                    Next
                End If
                If ShowElements Then
                    .Cols(ColSchema.Nr).Width = 38
                    .Cols(ColSchema.Prefix).Width = 80
                    .Cols(ColSchema.Name).Width = 200
                    .Cols(ColSchema.Namespace).Width = 400
                    .Cols(ColSchema.Dependencies).Width = 0
                    .Cols(ColSchema.SourceFile).Width = 0
                    .Cols(ColSchema.Type).Width = 100
                    Dim Counter As Integer = 0
                    ' Type view: Names and Values are read at the same index i, so the code relies
                    ' on both collections enumerating in the same order.
                    For i As Integer = 0 To _Schemaset.GlobalTypes.Names.Count - 1
                        Counter += 1
                        Dim s As String = _Schemaset.GlobalTypes.Names.Cast(Of Object)().ElementAtOrDefault(i).ToString
                        Dim sv As String = _Schemaset.GlobalTypes.Values.Cast(Of Object)().ElementAtOrDefault(i).ToString
                        Dim pos As Integer = InStrRev(s, ":")
                        Dim prefix As String = Strings.Left(s, Math.Max(pos - 1, 0))
                        Dim name As String = Mid(s, pos + 1)
                        Dim Präfix As String = "?"
                        Dim Typ As String = "?"
                        If NamespaceHash.Keys.Contains(prefix) Then
                            Präfix = NamespaceHash(prefix)
                        End If
                        ' Type objects are classified by searching the text of their ToString for
                        ' "Complex" first and then "Simple"; any other text leaves "?".
                        If InStr(sv, "Complex") <> 0 Then
                            Typ = "ComplexType"
                        ElseIf InStr(sv, "Simple") <> 0 Then
                            Typ = "SimpleType"
                        Else
                            Typ = "?"
                        End If
                        Dim objRow As Row = .Rows.Add()
                        objRow(ColSchema.Nr) = Counter
                        objRow(ColSchema.Prefix) = Präfix
                        objRow(ColSchema.Name) = name
                        objRow(ColSchema.Type) = Typ
                        objRow(ColSchema.Namespace) = prefix
                        Dim field As New FieldEntity With {.Number = i, .Prefix = Präfix, .Type = Typ, .Namespace = prefix, .Name = name}
                        objRow.UserData = field
                    Next
                End If
            End If

            .AutoSizeCols()
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Without a logger, or without any messages, the grid shows a single "keine Meldungen" cell.
    ''' If messages exist but the filters drop all of them, the header row is shown with no data
    ''' rows.
    ''' </summary>
    Private Sub RefreshMessageGrid()

        ' Inhalt der Flexgrids definieren:
        With grdMessage
            .Redraw = False
            .ScrollBars = ScrollBars.Both
            .Dock = DockStyle.Fill
            Dim rowMessageHeader As Row
            If Logger Is Nothing OrElse Logger.Messages.Count = 0 Then
                .Rows.Count = 1
                .Cols.Count = 1
                rowMessageHeader = .Rows(0)
                rowMessageHeader(0) = "keine Meldungen"
            Else

                .Rows.Count = 1
                .Rows.Fixed = 1
                .Cols.Count = 0
                For Each Name As String In EnumWrapper.GetNameList(GetType(ColMesDE), False)
                    Dim objCol As Column = .Cols.Add
                    objCol(0) = Name
                Next
                ' Bemerkungen:
                .Cols(ColMes.Nr).Width = 38
                .Cols(ColMes.Message).Width = 220
                .Cols(ColMes.MessageType).Width = 45
                .Cols(ColMes.Context).Width = 250
                .Cols(ColMes.Element).Width = 100
                .Cols(ColMes.Filename).Width = 320
                .Cols(ColMes.TimeInstant).Width = 100
                .Cols(ColMes.RootElement).Width = 100
                .Cols(ColMes.Message).StyleDisplay.WordWrap = True
                .Cols(ColMes.Message).StyleDisplay.Trimming = System.Drawing.StringTrimming.EllipsisPath

                ' All columns are aligned to the top left, so short cells line up with the first
                ' line of a wrapped message.
                For Each i In EnumWrapper.ValueArray(GetType(ColMes))
                    .Cols(CInt(i)).TextAlign = TextAlignEnum.LeftTop
                Next

                ' Error rows depend on ShowError and Information rows on ShowInformation, while
                ' unset rows are always added; any other LogType value adds no row.
                For Each msg As Elribex.Foundation.XML.XMLLoggingMessage In Logger.Messages
                    Dim Add As Boolean = False
                    If msg.LogType = XMLLoggingLogType.Error AndAlso ShowError Then
                        Add = True
                    End If
                    If msg.LogType = XMLLoggingLogType.Information AndAlso ShowInformation Then
                        Add = True
                    End If
                    If msg.LogType = XMLLoggingLogType.unset Then
                        Add = True
                    End If
                    If Add Then
                        Dim objRow As Row = .Rows.Add()
                        ' Nr shows the message's own Index rather than the row position, so
                        ' filtered rows keep their numbers and gaps show which rows were hidden.
                        objRow(ColMes.Nr) = msg.Index
                        objRow(ColMes.Message) = msg.Message


                        Select Case msg.LogType
                            Case XMLLoggingLogType.Error
                                objRow(ColMes.MessageType) = "Fehler"
                            Case XMLLoggingLogType.Information
                                objRow(ColMes.MessageType) = "Info"
                            Case XMLLoggingLogType.unset
                                objRow(ColMes.MessageType) = "?"
                        End Select
                        objRow(ColMes.Context) = msg.Context
                        objRow(ColMes.Element) = msg.Element
                        objRow(ColMes.Filename) = msg.Filename
                        ' Millisecond precision keeps apart messages that were logged within the
                        ' same second.
                        objRow(ColMes.TimeInstant) = Format(msg.TimeInstant, "yyyy-MM-dd HH:mm:ss.fff")
                        objRow(ColMes.RootElement) = msg.RootElement
                    End If
                Next
            End If
            ' Stretching of the last column is switched off while column 2, which is
            ' ColMes.Message, is extended. The rows are then auto-sized to the wrapped message
            ' text, and stretching is switched back on afterwards.
            .ExtendLastCol = False
            FlexGridTools.ExtendCol(grdMessage, 2)
            .AutoSizeRows()
            .ExtendLastCol = True
            .Redraw = True
        End With
    End Sub

    Private Sub XMLLoggerViewerShown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Mono raises Shown also for a viewer that closed itself in Load.
        If IsDisposed Then Exit Sub
        ' Presses the schema list toggle and selects the message tab before the first full rebuild
        ' of both grids.
        ribtogSchemaShowSchemas.Pressed = True
        C1Ribbon1.SelectedTab = ribtabMessageTable
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Each message filter toggle copies its state into its flag and rebuilds everything through
    ''' RefreshControls.
    ''' </summary>
    Private Sub ribtogMessagesShowError_Click(sender As System.Object, e As EventArgs) Handles ribtogMessagesShowError.Click
        ShowError = ribtogMessagesShowError.Pressed
        RefreshControls()
    End Sub

    Private Sub ribtogMessagesShowInformation_Click(sender As System.Object, e As EventArgs) Handles ribtogMessagesShowInformation.Click
        ShowInformation = ribtogMessagesShowInformation.Pressed
        RefreshControls()
    End Sub

    ''' <summary>
    ''' A tab change only switches grid visibility and clickability through RefreshStatus; the grid
    ''' contents are not rebuilt.
    ''' </summary>
    Private Sub C1Ribbon1_RibbonEvent(sender As Object, e As C1.Win.C1Ribbon.RibbonEventArgs) Handles C1Ribbon1.RibbonEvent

        Select Case e.EventType

            Case Is = C1.Win.C1Ribbon.RibbonEventType.SelectedTabChanged

                RefreshStatus()

        End Select

    End Sub

    ''' <summary>
    ''' Runs on PressedButtonChanged and re-reads all three schema toggles, whichever one changed,
    ''' so the flags always mirror the whole toggle group.
    ''' </summary>
    Private Sub ribtogSchemaShowSchemas_Click(sender As Object, e As EventArgs) Handles ribtogSchemaShowSchemas.PressedButtonChanged
        ShowElements = ribtogSchemaShowTypes.Pressed
        ShowRootElements = ribtogSchemaShowRoots.Pressed
        ShowSchemes = ribtogSchemaShowSchemas.Pressed
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Closing from Load when neither source is present stops the viewer before it shows an empty
    ''' form.
    ''' </summary>
    Private Sub XMLLoggerViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _Logger Is Nothing AndAlso _Schemaset Is Nothing Then
            Me.Close()
            Return
        End If
        C1Ribbon1.SelectedTab = TheActiveTab
    End Sub
    ''' <summary>
    ''' RowSel &gt; 0 skips the fixed header row. Rows from the schema list view carry no UserData,
    ''' so p is Nothing for them.
    ''' </summary>
    Private Sub grdSchema_RowColChange(sender As Object, e As EventArgs) Handles grdSchema.RowColChange
        If (grdSchema.RowSel > 0) Then
            Dim row As Row = grdSchema.Rows(grdSchema.RowSel)
            Dim p As FieldEntity = row.UserData
            AnalyseElement(p)
        End If
    End Sub
    Private Sub AnalyseElement(FP As FieldEntity)
    End Sub
    ' Display all the schema objects in code:
    ' based on examples in MSDN
    ' www.microsoft.com/mspress/books/sampchap/6896K.aspx
    Private Shared Sub DisplayObjects(ByVal o As Object)
        ' Starts the recursive-style dump with an empty indent.
        DisplayObjects(o, "")
    End Sub
    ''' <summary>
    ''' Writes the indent and the object's text to the console, writes the object's text to the
    ''' debug output, and then looks through the object's public properties for those typed as
    ''' XmlSchemaObjectCollection.
    ''' </summary>
    Private Shared Sub DisplayObjects(ByVal o As Object, ByVal indent As String)
        Console.WriteLine("{0}{1}", indent, o)
        Debug.Print(o.ToString)
        For Each pi As PropertyInfo In o.GetType().GetProperties()
            If pi.PropertyType.FullName = "System.Xml.Schema.XmlSchemaObjectCollection" Then
                Dim c As XmlSchemaObjectCollection = DirectCast(pi.GetValue(o, Nothing), XmlSchemaObjectCollection)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Holds the parsed parts of one row of the root element or type view. Namespace holds the
    ''' namespace URI, and Prefix holds the mapped prefix or "?".
    ''' </summary>
    Private Class FieldEntity
        Public Property Number As Integer = 0
        Public Property Prefix As String
        Public Property Name As String
        Public Property Type As String
        Public Property [Namespace] As String
    End Class

    ''' <summary>
    ''' The whole message grid is rebuilt on resize, so the extended Message column and the
    ''' auto-sized row heights follow the new width.
    ''' </summary>
    Private Sub grdMessage_Resize(sender As Object, e As EventArgs) Handles grdMessage.Resize
        RefreshMessageGrid()
    End Sub
End Class
