' Builds a Word document from one or more C1FlexGrid grids and saves it to a file, each table
' after the first starting after a page break. The constructor applies a style preset to the
' public settings and only then creates the document, so the document takes its page size and
' orientation from that preset. AddTable works on the grid returned by FlexGridTools.Clone: it
' flattens any tree into indented columns with merged placeholder cells, then CompileTable turns
' each visible cell into an RTF cell, replacing Greek letter names and adding sub- or
' superscripts, and sizes each column to its widest content. The fields Grid, Table and Paragraph
' carry the current work between these steps, and ExportToWord saves every table added so far.
Imports C1.Win.C1FlexGrid
Imports C1.C1Word
Imports C1.C1Word.Objects.RtfCollection
Imports Elribex.Foundation.Basics
''' <summary>
''' Class exports a C1-Flexgrid to a word document
''' </summary>
''' <remarks></remarks>
Public Class FlexgridToWord
    ''' <summary>
    ''' Setting for symbolizing values like
    ''' ß (Beta) as [Beta]
    ''' 
    ''' none =      Symbolizing is turned off
    ''' fixed =     The values of the fixed cells will be symbolized
    ''' all =       the whole table will be symbolized
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SymbolizeSetting
        ''' <summary>
        ''' Symbolizing is off, so cell text is written as it stands.
        ''' </summary>
        none = 0
        ''' <summary>
        ''' Only cells in fixed rows or fixed columns are symbolized, as tested per cell in
        ''' CompileTable.
        ''' </summary>
        Fixed = 1
        ''' <summary>
        ''' Every visible cell is symbolized.
        ''' </summary>
        all = 2
    End Enum
    ''' <summary>
    ''' Different predefinde tablestyles that can be modified
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TableStyle
        ''' <summary>
        ''' Full base settings, taking cell background colours from the grid.
        ''' </summary>
        Standard
        ''' <summary>
        ''' Standard settings on an A3 portrait page with grid colours.
        ''' </summary>
        ShoMo
        ''' <summary>
        ''' Standard settings on an A2 landscape page with the fixed colours of this class.
        ''' </summary>
        Elribex
    End Enum
    ''' <summary>
    ''' The style of the frame of the table
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellFrameStyle As RtfBorderStyle = RtfBorderStyle.Single
    ''' <summary>
    ''' Color of the table frame
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellFrameColor As Color = Color.Black
    ''' <summary>
    ''' Width of the table frame
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellFrameWidth As Single = 0.5
    ''' <summary>
    ''' Font used in the table
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Cellfont As Font = New Font("calibri", 8)
    ''' <summary>
    ''' Background color of the fixed cells (Header)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FixedCellsBackground As Color = Color.LightGray
    ''' <summary>
    ''' Background color of the normal cells
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellsBackground As Color = Color.Transparent
    ''' <summary>
    ''' Setting for symbolizing values like
    ''' ß (Beta) as [Beta]
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Symbolize As SymbolizeSetting = FlexgridToWord.SymbolizeSetting.Fixed
    ''' <summary>
    ''' Size of the desired page
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PageSize As SizeF = RtfPageSize.A4
    ''' <summary>
    ''' True if the document is formated landscape based
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Landscape As Boolean = False
    ''' <summary>
    ''' The width of the typing area. All tables will be adjusted to to this width
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TypeAreaWidth As Single = 16
    ''' <summary>
    ''' True if the background color of the cells should be borrowed from the grid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseGridColors As Boolean = False
    ''' <summary>
    ''' Created once in PrepareWord and shared by every AddTable call, so all tables end up in the
    ''' one document that ExportToWord saves.
    ''' </summary>
    Private Document As C1WordDocument = Nothing
    ''' <summary>
    ''' The grid of the table currently being added; FormatTreeGrid reshapes it before CompileTable
    ''' reads it.
    ''' </summary>
    Private Grid As C1FlexGrid = Nothing
    ''' <summary>
    ''' Scratch paragraph reused for the timestamp, title, footer and each cell, so it holds only
    ''' the most recently built paragraph.
    ''' </summary>
    Private Paragraph As Objects.RtfParagraph = Nothing
    ''' <summary>
    ''' Table being built by CompileTable; ApplyMerging writes its merges into this same table.
    ''' </summary>
    Private Table As Objects.RtfTable = Nothing
    ''' <summary>
    ''' Row and column counts are read after FormatTreeGrid has run, so they describe the flattened
    ''' grid.
    ''' </summary>
    Private RowsCount As Integer = 0
    Private ColsCount As Integer = 0
    ''' <summary>
    ''' Counts the tables added so far; AddTable uses it to put a page break before every table but
    ''' the first.
    ''' </summary>
    Private TableCount As Integer = 0
    Private myTableStyle As TableStyle = FlexgridToWord.TableStyle.Standard
    ''' <summary>
    ''' Maps Greek letter names to character codes, which CompileTable passes to ChrW to build the
    ''' symbol.
    ''' </summary>
    Private Greek As IReadOnlyDictionary(Of String, Integer)
    Public ReadOnly Property CMToWordUnits As Single
        Get
            ' One centimetre is about 28.35 points, so 2 cm gives 56.7 units.
            Return _CMToWordUnits
        End Get
    End Property
    ''' <summary>
    ''' Conversion constant
    ''' </summary>
    ''' <remarks></remarks>
    Private _CMToWordUnits As Single = 28.35

    ''' <summary>
    ''' Order matters: PrepareWord reads PageSize and Landscape, so the style preset must be applied
    ''' first.
    ''' </summary>
    Public Sub New(Optional ByVal TableStyle As TableStyle = TableStyle.Standard)
        PrepareTablestyle(TableStyle)
        PrepareWord()
        InitGreek()
    End Sub

    ''' <summary>
    ''' Builds the timestamp line, the optional title, the table and the optional footer, in that
    ''' order, in the shared document.
    ''' </summary>
    Public Sub AddTable(ByVal TheGrid As C1FlexGrid, Optional ByVal TableTitle As String = "", Optional ByVal TableFooterText As String = "")
        If TableCount > 0 Then Document.MainSection.Content.Add(New Objects.RtfPageBreak())
        ' All later reshaping happens on the grid returned by Clone, which becomes the current
        ' Grid.
        Grid = FlexGridTools.Clone(TheGrid)
        'format treegrid
        If Grid.Tree.Column > -1 Then
            ' A tree column of -1 means the grid has no tree, so this step is skipped.
            FormatTreeGrid()
        End If
        Paragraph = New Objects.RtfParagraph()
        ' Stamps each table with the moment it was added, in small italic type.
        Dim RTFS As New Objects.RtfString(Format(Now, "dd.MM.yyyy HH:mm:ss"), New Font("Arial", 6, FontStyle.Italic))
        Paragraph.Content.Add(RTFS)
        Paragraph.Content.Add(New Objects.RtfLineBreak())
        Document.MainSection.Content.Add(Paragraph)
        ' An empty title adds no paragraph at all.
        If TableTitle <> "" Then
            Paragraph = New Objects.RtfParagraph()
            Paragraph.Content.Add(New Objects.RtfString(TableTitle))
            Paragraph.Content.Add(New Objects.RtfLineBreak())
            Document.MainSection.Content.Add(Paragraph)
        End If
        ' Taken here, after any tree formatting, because FormatTreeGrid changes the column count
        ' and CompileTable loops over these values.
        RowsCount = Grid.Rows.Count
        ColsCount = Grid.Cols.Count
        Dim TheTable = CompileTable()
        TheTable.Alignment = ContentAlignment.TopLeft
        TableCount += 1
        ' The table is added after the timestamp and title, so it appears below them.
        Document.Add(TheTable)
        'add footer
        If TableFooterText <> "" Then
            Paragraph = New Objects.RtfParagraph()
            Paragraph.Content.Add(New Objects.RtfLineBreak())
            Paragraph.Content.Add(New Objects.RtfString(TableFooterText))
            Paragraph.Content.Add(New Objects.RtfLineBreak())
            ' The footer text is set three points larger than the cell font, so an 8 point cell
            ' font gives an 11 point footer.
            Paragraph.Font = New Font(Cellfont.FontFamily, Cellfont.Size + 3, FontStyle.Regular)
            Paragraph.Alignment = RtfHorizontalAlignment.Left
            Document.MainSection.Content.Add(Paragraph)
        End If
    End Sub
    ''' <summary>
    ''' Adds tabs for each treebreak
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormatTreeGrid()
        Dim strValue As String = ""
        Dim strNext As String = ""
        ' Tree column and the column after it hold the node text and its neighbour value that get
        ' moved into the indented layout.
        Dim LastfixedCol As Integer = Grid.Tree.Column
        Dim NextFixedCol As Integer = LastfixedCol + 1
        Dim topLevel As Integer
        Grid.Redraw = False
        'getting rid of the C1 tree stuff
        Grid.Tree.Show(Grid.Tree.MaximumLevel + 1)
        ' Keeps one indent column per tree level plus two for the value pair; with a deepest level
        ' of 2 the grid keeps 4 columns.
        Grid.Cols.Count = 2 + Grid.Tree.MaximumLevel
        ' With no fixed rows or columns left, CompileTable treats no cell of a tree grid as fixed.
        Grid.Cols.Fixed = 0
        Grid.Rows.Fixed = 0
        topLevel = 0
        Dim isFrozen As Boolean = True
        Dim aRow As Row
        For lngRow As Integer = 0 To Grid.Rows.Count - 1
            aRow = Grid.Rows(lngRow)
            ' A node at level L puts its value pair in columns L-1 and L, and fills the columns
            ' before them with the placeholder "~"; a node at level 2 gives "~", value, next.
            If aRow.IsNode Then
                topLevel = aRow.Node.Level - 1
                If aRow(LastfixedCol) IsNot Nothing Then
                    strValue = aRow(LastfixedCol).ToString
                Else
                    strValue = "~"
                End If
                If aRow(NextFixedCol) IsNot Nothing Then
                    strNext = aRow(NextFixedCol).ToString
                Else
                    strNext = "~"
                End If
                Grid(lngRow, topLevel) = strValue
                Grid(lngRow, topLevel + 1) = strNext
                ' For a top-level node topLevel is 0 and this loop does nothing.
                For i As Integer = 0 To topLevel - 1
                    'indenting
                    Grid(lngRow, i) = "~"
                Next
            ElseIf isFrozen Then
                ' isFrozen is never set to False, so every data row takes this branch. It is
                ' indented one step deeper than the last node above it, or under level 0 before
                ' the first node.
                If aRow(LastfixedCol) IsNot Nothing Then
                    strValue = aRow.Item(LastfixedCol).ToString
                Else
                    strValue = "~"
                End If
                If aRow(NextFixedCol) IsNot Nothing Then
                    strNext = aRow.Item(NextFixedCol).ToString
                Else
                    strNext = "~"
                End If
                ' Below a level 2 node, a data row gets "~" in columns 0 and 1, its value in
                ' column 2 and its neighbour in column 3.
                Grid(lngRow, topLevel + 1) = strValue
                Grid(lngRow, topLevel + 2) = strNext
                'indenting
                For i As Integer = 0 To topLevel
                    Grid(lngRow, i) = "~"
                Next
            End If
            ' Turning the rows back into plain rows and clearing the tree column below keeps the
            ' grid from drawing its tree after the reshaping.
            aRow.IsNode = False
        Next
        Grid.Tree.Column = -1
        For alignCol As Integer = 0 To Grid.Cols.Count - 1
            ' Every column is set to left-top, which AllignCell and AllignParagraph then carry
            ' into the Word table.
            Grid.Cols(alignCol).TextAlign = TextAlignEnum.LeftTop
        Next
        'merge the indention cells
        Grid.AllowMerging = AllowMergingEnum.Custom
        Grid.AllowMergingFixed = AllowMergingEnum.Custom
        ' Earlier merges are dropped so only the indent merges built below reach ApplyMerging.
        Grid.MergedRanges.Clear()
        Dim didMerge As Boolean = False
        Dim rowsMerged As Integer = 0
        Dim firstRowMerged As Integer = 0
        Dim lngCol As Integer = 0
        ' Only the first five columns are scanned for runs of placeholder cells.
        For lngCol = 0 To Math.Min(4, Grid.Cols.Count - 1)
            rowsMerged = 0
            didMerge = False
            firstRowMerged = 0
            For lngRow As Integer = 0 To Grid.Rows.Count - 1
                ' Counts a run of consecutive "~" cells going down the column.
                If Grid(lngRow, lngCol) IsNot Nothing AndAlso Grid(lngRow, lngCol).ToString = "~" Then
                    'more than one empty cells
                    If didMerge Then
                        rowsMerged += 1
                    Else
                        didMerge = True
                        firstRowMerged = lngRow
                        rowsMerged = 1
                    End If
                Else
                    'no more empty cells => group ends
                    If didMerge AndAlso rowsMerged > 1 Then
                        Dim theRange As CellRange = Grid.GetCellRange(firstRowMerged - 1, lngCol, firstRowMerged + rowsMerged - 1, lngCol)
                        Grid.MergedRanges.Add(theRange)
                        rowsMerged = 0
                        didMerge = False
                    Else
                        didMerge = False
                        rowsMerged = 0
                    End If
                End If

            Next
            'Last group ends with the last row of the grid
            If didMerge AndAlso rowsMerged > 1 Then
                ' A run still open at the end of the column is merged down to the last row.
                Dim theRange As CellRange = Grid.GetCellRange(firstRowMerged - 1, lngCol, Grid.Rows.Count - 1, lngCol)
                Grid.MergedRanges.Add(theRange)
            End If
        Next
        Grid.Redraw = True
    End Sub

    ''' <summary>
    ''' Writes every table added since construction; the document stays open for further AddTable
    ''' calls.
    ''' </summary>
    Public Sub ExportToWord(ByVal Filename As String)
        Document.Save(Filename)
    End Sub

    Private Sub PrepareTablestyle(ByVal Style As TableStyle)
        ' Each call sets every public setting again, so values set before the constructor runs do
        ' not survive it.
        Select Case Style
            Case TableStyle.Standard
                CellFrameStyle = RtfBorderStyle.Single
                CellFrameColor = Color.Black
                CellFrameWidth = 0.5
                ' Standard sets a 12 point font, replacing the 8 point default that the property
                ' starts with.
                Cellfont = New Font("calibri", 12)
                FixedCellsBackground = Color.LightGray
                CellsBackground = Color.Transparent
                Symbolize = FlexgridToWord.SymbolizeSetting.Fixed
                PageSize = RtfPageSize.A4
                Landscape = False
                TypeAreaWidth = 16
                UseGridColors = True
            Case TableStyle.Elribex
                ' Elribex and ShoMo start from Standard and then override page and colour settings.
                PrepareTablestyle(TableStyle.Standard)
                UseGridColors = False
                PageSize = RtfPageSize.A2
                TypeAreaWidth = 58
                Landscape = True
            Case TableStyle.ShoMo
                PrepareTablestyle(TableStyle.Standard)
                UseGridColors = True
                PageSize = RtfPageSize.A3
                TypeAreaWidth = 42
                Landscape = False
        End Select
    End Sub

    Private Function CompileTable() As Objects.RtfTable
        Dim strValue As String = ""
        ' Sub- and superscript runs are measured at 68% of their full size, so a 10 wide subscript
        ' adds 6.8 to the cell width.
        Dim CellStringFactor As Single = 0.68 'because buttom subscript and superscript make the rows higher in the superscripted cells
        Dim theCell As Objects.RtfCell = Nothing
        ' Keyed by every grid column up front but filled by visible column index; since a visible
        ' index never exceeds its grid index, every key needed exists.
        Dim ColWidths As New Dictionary(Of Integer, Single)
        Dim TTColIndex As Integer = -1
        Dim TTRowIndex As Integer = -1
        For lngCol As Integer = 0 To ColsCount - 1
            ColWidths.Add(lngCol, 0)
        Next
        Dim Row2VisRow As Dictionary(Of Integer, Integer)
        Dim Col2VisCol As Dictionary(Of Integer, Integer)
        Row2VisRow = New Dictionary(Of Integer, Integer)
        Col2VisCol = New Dictionary(Of Integer, Integer)
        ' Maps grid rows to consecutive table rows while skipping hidden ones; with rows 0, 2 and
        ' 3 visible, the map is 0→0, 2→1, 3→2.
        For lngRow As Integer = 0 To RowsCount - 1 'zählt Zeilen und Spalten
            If Grid.Rows(lngRow).IsVisible Then
                TTRowIndex = TTRowIndex + 1
                Row2VisRow.Add(lngRow, TTRowIndex)
            End If
        Next
        For lngCol As Integer = 0 To ColsCount - 1
            If Grid.Cols(lngCol).IsVisible Then
                TTColIndex = TTColIndex + 1
                Col2VisCol.Add(lngCol, TTColIndex)
            End If
        Next
        ' The last visible index plus one gives the table size, counting only visible rows and
        ' columns.
        Table = New Objects.RtfTable(TTRowIndex + 1, TTColIndex + 1)
        Table.IsCellsFitPage = False
        Table.Style = New Objects.RtfTableStyle
        Table.Style.Cell.RightPadding = 0
        Table.Style.Cell.LeftPadding = 0
        Table.Style.Row.LeftCellSpacing = 0
        Table.Style.Row.RightCellSpacing = 0
        Table.LeftSpace = 0
        For lngRow As Integer = 0 To RowsCount - 1 'zählt Zeilen und Spalten
            If Grid.Rows(lngRow).IsVisible Then
                For lngCol As Integer = 0 To ColsCount - 1
                    If Grid.Cols(lngCol).IsVisible Then
                        Dim doSymbolize As Boolean = False
                        'components of a symbolized string is stored in these Rtfstrings
                        Dim TextComponent As Objects.RtfString = Nothing
                        Dim Subscriptcomponent As Objects.RtfString = Nothing
                        Dim Superscriptcomponent As Objects.RtfString = Nothing
                        Dim TheCellRange As CellRange = Nothing
                        'so umständlich um size zu sparen
                        Dim CellSize As SizeF = Nothing
                        'the nested stuff for symbolizing
                        Dim iscellfixed As Boolean = False

                        ' A cell counts as fixed if it lies in any fixed row or fixed column; this
                        ' picks bold type and the fixed background.
                        iscellfixed = lngRow < Grid.Rows.Fixed Or lngCol < Grid.Cols.Fixed
                        TheCellRange = Grid.GetCellRange(lngRow, lngCol)
                        If Grid(lngRow, lngCol) Is Nothing Then
                            ' Empty grid cells are written as the placeholder "~", the same marker
                            ' FormatTreeGrid uses for indents.
                            strValue = "~"
                        Else
                            strValue = Grid.Item(lngRow, lngCol).ToString
                        End If
                        Select Case Symbolize
                            Case FlexgridToWord.SymbolizeSetting.none
                                doSymbolize = False
                            Case FlexgridToWord.SymbolizeSetting.Fixed
                                If iscellfixed Then doSymbolize = True
                            Case FlexgridToWord.SymbolizeSetting.all
                                doSymbolize = True
                        End Select

                        If doSymbolize Then
                            'Symbolizing letters
                            Dim S As String = strValue
                            Dim again As Boolean = False
                            ' Each pass replaces the first match of every key in a lower-cased
                            ' copy of S. Passes repeat until one finds nothing, so repeated names
                            ' are all replaced.
                            Do
                                again = False
                                For Each key In Greek.Keys()
                                    Dim i As Integer = InStr(LCase(S), key)
                                    If i > 0 Then
                                        Dim letter As String = Mid(S, i, 1)
                                        Dim symbolletter As String
                                        ' Case comes from the first character of the match, so a
                                        ' capitalised name gives the upper-case Greek letter.
                                        If letter = UCase(letter) Then
                                            symbolletter = UCase(ChrW(Greek(key)))
                                        Else
                                            symbolletter = ChrW(Greek(key))
                                        End If

                                        ' Splices the symbol in place of the whole name, keeping
                                        ' the text before and after it.
                                        S = Left(S, i - 1) & symbolletter & Mid(S, i + key.Length)
                                        again = True

                                    End If

                                Next
                            Loop While again = True
                            strValue = S
                            ' An underscore is checked before a caret, so a value holding both
                            ' gets only subscript handling. "x_i" becomes "x" with subscript "i",
                            ' and text after a second underscore is dropped.
                            If strValue.Contains("_") Then
                                Dim p = strValue.Split("_".ToCharArray)
                                TextComponent = New Objects.RtfString(p(0))
                                Subscriptcomponent = New Objects.RtfString(p(1))

                                Subscriptcomponent.Subscript = True
                            ElseIf strValue.Contains("^") Then
                                Dim p = strValue.Split("^".ToCharArray)
                                TextComponent = New Objects.RtfString(p(0))
                                Superscriptcomponent = New Objects.RtfString(p(1))
                                Superscriptcomponent.Superscript = True
                            Else
                                TextComponent = New Objects.RtfString(strValue)
                            End If


                        Else
                            TextComponent = New Objects.RtfString(strValue)
                        End If
                        ' SetFont ignores components that are Nothing, so it is called for all
                        ' three without checks.
                        SetFont(Cellfont, TextComponent, iscellfixed, 0)
                        SetFont(Cellfont, Subscriptcomponent, iscellfixed, -1)
                        SetFont(Cellfont, Superscriptcomponent, iscellfixed, 1)
                        Paragraph = New Objects.RtfParagraph()
                        ' The paragraph takes the text run's font, which is bold for fixed cells.
                        Paragraph.Font = TextComponent.Font
                        Paragraph.WordWrap = False
                        Paragraph.FirstLineIndent = 0
                        Paragraph.Content.Add(TextComponent)
                        If Superscriptcomponent IsNot Nothing Then Paragraph.Content.Add(Superscriptcomponent)
                        If Subscriptcomponent IsNot Nothing Then Paragraph.Content.Add(Subscriptcomponent)


                        AllignParagraph(Paragraph, TheCellRange)
                        ' Each run is measured with the main text font and shrunk if it is a sub-
                        ' or superscript. The widths add up, so "x" at 20 plus subscript at 10
                        ' gives 26.8.
                        For p As Integer = 0 To Paragraph.Content.Count - 1
                            Dim str As Objects.RtfString = CType(Paragraph.Content(p), Objects.RtfString)
                            Dim StringSize As SizeF = Document.MeasureString(str.Text, TextComponent.Font)
                            If str.Subscript Or str.Superscript Then StringSize = New SizeF(StringSize.Width * CellStringFactor, StringSize.Height * CellStringFactor)
                            CellSize += StringSize
                        Next
                        ' The column keeps the widest cell seen so far.
                        ColWidths(Col2VisCol.Item(lngCol)) = Math.Max(CellSize.Width, ColWidths(Col2VisCol.Item(lngCol)))
                        theCell = Table(Row2VisRow(lngRow), Col2VisCol(lngCol))
                        theCell.Content.Add(Paragraph)
                        theCell.LeftPadding = 0
                        theCell.RightPadding = 0
                        AllignCell(theCell, TheCellRange)
                        ' Called for every cell, but it merges only at the top-left cell of a grid
                        ' merged range.
                        ApplyMerging(lngRow, lngCol, Row2VisRow.Item(lngRow), Col2VisCol.Item(lngCol))
                        theCell.SetRectBorder(CellFrameStyle, CellFrameColor, CellFrameWidth)
                        ' UseGridColors wins over the fixed and normal background settings.
                        If UseGridColors Then
                            theCell.BackFilling = TheCellRange.StyleDisplay.BackColor
                        ElseIf iscellfixed Then
                            theCell.BackFilling = FixedCellsBackground
                        Else
                            theCell.BackFilling = CellsBackground
                        End If

                    End If
                Next
            End If
        Next
        For lc As Integer = 0 To TTColIndex
            ' Adds 12 to the widest content, so a column whose widest cell is 26.8 becomes 38.8
            ' wide. The width is set on every visible row's cell in that column.
            Dim w As Single = ColWidths(lc) + 12
            For lr As Integer = 0 To RowsCount - 1
                If Grid.Rows(lr).IsVisible Then
                    Table(Row2VisRow(lr), lc).Width = w
                End If
            Next
        Next
        Return Table
    End Function

    Private Sub PrepareWord()
        ' The page size and orientation are copied from the settings when the document is created.
        Document = New C1WordDocument
        Document.PageSize = PageSize
        Document.Landscape = Landscape
    End Sub

    ''' <summary>
    ''' Bold copy of the font for fixed cells, otherwise the font itself; -1 marks a subscript run,
    ''' 1 a superscript run and any other value a plain run.
    ''' </summary>
    Private Sub SetFont(ByVal Cellfont As Font, ByVal Text As Objects.RtfString, ByVal IsFixed As Boolean, ByVal SupOrSubSccript As Integer)
        With Text
            ' Components that were never created are passed as Nothing and left alone.
            If Text Is Nothing Then Exit Sub
            If IsFixed Then
                Text.Font = New Font(Cellfont, FontStyle.Bold)
            Else
                Text.Font = Cellfont
            End If

            Select Case SupOrSubSccript

                Case -1
                    Text.Subscript = True
                    Text.Superscript = False
                Case 1
                    Text.Superscript = True
                    Text.Subscript = False
                Case Else
                    Text.Subscript = False
                    Text.Superscript = False
            End Select
        End With
    End Sub

    Private Sub ApplyMerging(ByVal Row As Integer, ByVal Col As Integer, ByVal TableRow As Integer, ByVal TableCol As Integer)
        For Each mr As CellRange In Grid.MergedRanges
            If mr.IsValid AndAlso Not mr.IsSingleCell Then
                ' Spans are counted from this cell to the range's bottom-right grid cell, so rows
                ' 2 to 5 in one column give a merge of 4 rows by 1 column.
                If mr.LeftCol = Col AndAlso mr.TopRow = Row Then
                    Table(TableRow, TableCol).SetMerged(mr.r2 - Row + 1, mr.c2 - Col + 1)
                End If
            End If

        Next

    End Sub

    Private Sub AllignCell(ByVal Cell As Objects.RtfCell, ByVal CR As CellRange)
        ' Maps the grid's nine-way alignment to the cell's alignment. The General values are
        ' mapped to middle positions, and values not listed leave the cell's alignment as it was.
        Select Case CR.StyleDisplay.TextAlign
            Case TextAlignEnum.CenterBottom
                Cell.Alignment = ContentAlignment.BottomCenter
            Case TextAlignEnum.CenterCenter, TextAlignEnum.GeneralCenter
                Cell.Alignment = ContentAlignment.MiddleCenter
            Case TextAlignEnum.CenterTop
                Cell.Alignment = ContentAlignment.TopCenter
            Case TextAlignEnum.LeftBottom
                Cell.Alignment = ContentAlignment.BottomLeft
            Case TextAlignEnum.LeftCenter, TextAlignEnum.GeneralBottom
                Cell.Alignment = ContentAlignment.MiddleLeft
            Case TextAlignEnum.LeftTop
                Cell.Alignment = ContentAlignment.TopLeft
            Case TextAlignEnum.RightBottom
                Cell.Alignment = ContentAlignment.BottomRight
            Case TextAlignEnum.RightCenter, TextAlignEnum.GeneralTop
                Cell.Alignment = ContentAlignment.MiddleRight
            Case TextAlignEnum.RightTop
                Cell.Alignment = ContentAlignment.TopRight
        End Select
    End Sub
    Private Sub AllignParagraph(ByVal Cell As Objects.RtfParagraph, ByVal CR As CellRange)
        ' Keeps only the horizontal part of the grid alignment for the paragraph, leaving vertical
        ' placement to AllignCell.
        Select Case CR.StyleDisplay.TextAlign
            Case TextAlignEnum.CenterBottom
                Cell.Alignment = RtfHorizontalAlignment.Center
            Case TextAlignEnum.CenterCenter, TextAlignEnum.GeneralCenter
                Cell.Alignment = RtfHorizontalAlignment.Center
            Case TextAlignEnum.CenterTop
                Cell.Alignment = RtfHorizontalAlignment.Center
            Case TextAlignEnum.LeftBottom
                Cell.Alignment = RtfHorizontalAlignment.Left
            Case TextAlignEnum.LeftCenter, TextAlignEnum.GeneralBottom
                Cell.Alignment = RtfHorizontalAlignment.Left
            Case TextAlignEnum.LeftTop
                Cell.Alignment = RtfHorizontalAlignment.Left
            Case TextAlignEnum.RightBottom
                Cell.Alignment = RtfHorizontalAlignment.Right
            Case TextAlignEnum.RightCenter, TextAlignEnum.GeneralTop
                Cell.Alignment = RtfHorizontalAlignment.Right
            Case TextAlignEnum.RightTop
                Cell.Alignment = RtfHorizontalAlignment.Right
        End Select
    End Sub

    Private Sub InitGreek()
        ' Builds the name-to-value map that CompileTable searches when symbolizing Greek letter
        ' names.
        Greek = EnumWrapper.GetNameValueDictionary(GetType(Global.Elribex.Foundation.Basics.Greek), False)
    End Sub
End Class
