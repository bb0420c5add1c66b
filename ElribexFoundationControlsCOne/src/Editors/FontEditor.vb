' Runs a dialog for picking a font and one character from it, showing the 65536 UTF-16 code units
' in sixteen tabs of 4096 each, with one 128 by 32 grid per tab. The constructor keeps the
' caller's font name, style and code as fallbacks, then InitializeControl builds the tabs and
' selects the starting cell. Hovering a cell, ticking a style box, switching tab or choosing a
' font updates the shared current state and calls RefreshControls. RefreshControls redraws the
' preview and rebuilds only the visible grid when that grid is marked dirty. InternalCall mutes
' the event handlers while the code itself sets control values, and only after a double-click sets
' Valid do the Selected properties report the choice instead of the originals.
Imports Elribex.Foundation.Basics
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Basics.Fonts
Imports C1.Win.C1InputPanel

Namespace Editors
Public Class FontEditor
    Inherits ccBaseRibbonForm

    Public Sub New(Fontname As String, CharacterCode As Integer, FontStyle As FontStyle)
        'Diese Meldung ist für den Designer erforderlich.
        InternalCall = True
        InitializeComponent()

        'Initialisieren der Daten
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "Auswahl eines Font und eines Zeichen"
        FontFactory = New FontFactory()

        ' The font is looked up at 10 points in the given style. If that yields Nothing, Arial
        ' 8.25 is used so that later calls on _Font.FontFamily have an object.
        _Font = FontFactory.GetFontOrDefault(Fontname, 10, FontStyle, GraphicsUnit.Point)
        If _Font Is Nothing Then
            _Font = New System.Drawing.Font("Arial", 8.25!)
        End If
        OrigFont = _Font
        OrigCharacterCode = CharacterCode
        OrigFontName = Fontname
        OrigFontStyle = FontStyle
        CurrentCode = CharacterCode
        InitializeControl()
    End Sub

    Protected Overrides Sub InitializeControl()
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Dim Tabcnt As Integer = 0

        ' The base constructor calls this before FontEditor's controls exist; New calls it again after InitializeComponent.
        If tabSymbols Is Nothing Then Return
        ' InternalCall is set again after the base call so that the control values set below do
        ' not fire the handlers.
        MyBase.InitializeControl()
        InternalCall = True
        TabDirty = New Dictionary(Of Integer, Boolean)

        tabSymbols.TabPages.Clear()
        tabSymbols.Visible = True
        ' Sixteen pages of 4096 codes cover 0 to 65535. Each grid's Tag holds the page's first
        ' code, which Grids_MouseEnterCell adds to the cell offset. Right keeps the last two
        ' digits, so names run grdSymbol00 to grdSymbol15.
        For Tabcnt = 0 To 15
            Dim dsp As New C1.Win.C1Command.C1DockingTabPage
            dsp.Tag = Tabcnt
            dsp.Text = (Tabcnt * 4096).ToString & " bis " & ((Tabcnt + 1) * 4096 - 1).ToString
            dsp.Visible = True

            'Grid
            Dim grdTable As New C1.Win.C1FlexGrid.C1FlexGrid
            grdTable.UseCompatibleTextRendering = True
            grdTable.Name = "grdSymbol" & Strings.Right("0000" & Tabcnt.ToString, 2)
            grdTable.Tag = Tabcnt * 4096
            grdTable.Visible = True
            grdTable.Dock = DockStyle.Fill
            AddHandler grdTable.MouseEnterCell, AddressOf Grids_MouseEnterCell
            AddHandler grdTable.DoubleClick, AddressOf Grid_DoubleClick
            AddHandler grdTable.MouseClick, AddressOf Grid_CellSelect
            dsp.Controls.Add(grdTable)
            tabSymbols.TabPages.Add(dsp)

            'TabDirty Aktualisierungs-Status
            TabDirty.Add(Tabcnt, True)
        Next

        'Refresh Font List
        NewFont = True
        ' RefreshFontCombo clears InternalCall and makes the first list entry the current font.
        ' InternalCall is therefore set again, and CurrentFontName is overwritten with the family
        ' of the font resolved in New.
        inpoptFontsAll.SelectedIndex = 0
        RefreshFontCombo()
        InternalCall = True
        CurrentFontName = _Font.FontFamily.Name
        CurrentCode = OrigCharacterCode
        inpcmbFonts.Text = CurrentFontName

        FinalizeControl()
        Grid = Nothing
        ' Example for code 8364: PageNo is 2, ActiveCode is 8364 - 8192 = 172, ActiveRow is 5 + 1
        ' = 6, and ActiveCol is 172 - 160 + 1 = 13. The +1 skips the fixed header row and column,
        ' and RefreshFontTable puts 8192 + 5*32 + 12 = 8364 in that cell.
        Dim PageNo As Integer = CInt(Math.Floor(CurrentCode / 4096))
        RefreshTab(PageNo)
        Dim ActiveCode As Integer = CurrentCode - PageNo * 4096
        Dim ActiveRow As Integer = CInt(Math.Floor(ActiveCode / 32)) + 1
        Dim ActiveCol As Integer = (ActiveCode - 32 * (ActiveRow - 1)) + 1

        ' Each page holds the single grid added in the loop above.
        For Each ccode As System.Windows.Forms.Control In tabSymbols.TabPages(PageNo).Controls
            Grid = TryCast(ccode, C1.Win.C1FlexGrid.C1FlexGrid)
            If Grid IsNot Nothing Then
                Exit For
            End If

        Next
        ' The starting cell becomes both the shown character and the remembered selection that
        ' RefreshControls re-selects.
        Grid.Select(ActiveRow, ActiveCol, True)
        CurrentCharacter = CStr(Grid(ActiveRow, ActiveCol))
        CurrentSelectedRow = ActiveRow
        CurrentSelectedCol = ActiveCol

        tabSymbols.SelectedIndex = PageNo

        RefreshControls()
        InternalCall = False
    End Sub

    Protected Overrides Sub RefreshControls()
        ' Does nothing while the form is hidden, so NewFont set during construction is only
        ' consumed by the first refresh of the visible form.
        If Not Visible Then
            Exit Sub
        End If

        MyBase.RefreshControls()

        Dim Page As Integer = 0

        InternalCall = True
        ' A new font resets the style flags and marks all sixteen pages dirty. Otherwise the flags
        ' are reset only when all five are False, so one supported style is ticked again.
        If NewFont Then
            'NewFontSettings
            SetStylesToDefaultOrConsistent()
            For cnt As Integer = 0 To 15
                TabDirty(cnt) = True
            Next
            NewFont = False
        Else
            If (Not Regular) AndAlso (Not Italic) AndAlso (Not Bold) AndAlso (Not Underline) AndAlso (Not StrikeOut) Then
                SetStylesToDefaultOrConsistent()
            End If
        End If

        ' Only the visible page is rebuilt; the other pages keep their dirty flag until they are
        ' shown, which avoids filling 4096 cells per page.
        Page = tabSymbols.SelectedIndex
        If Page >= 0 Then
            If TabDirty(Page) = True Then
                RefreshTab(Page)
                TabDirty(Page) = False
            End If
        End If
        inpcmbFonts.Text = CurrentFontName
        ' _Font is rebuilt from the current name at 10 point regular, and RefreshStatus reads its
        ' family. The 48 point preview passes the four style flags; Regular is not passed.
        _Font = FontFactory.GetFontOrDefault(CurrentFontName, 10, FontStyle.Regular, GraphicsUnit.Point)
        lblChar.Font = FontFactory.GetFontOrDefault(CurrentFontName, 48, Italic, Bold, Underline, StrikeOut, GraphicsUnit.Point)
        lblChar.Text = CurrentCharacter
        lblRow.Text = CurrentRow.ToString
        lblCol.Text = CurrentCol.ToString
        lblCode.Text = CurrentCode.ToString
        lblHex.Text = Hex(CurrentCode)
        inpchkRegular.Checked = Regular
        inpchkItalic.Checked = Italic
        inpchkBold.Checked = Bold
        InpchkUnderline.Checked = Underline
        inpchkStrikeOut.Checked = StrikeOut

        ' Re-selects the last clicked cell rather than the hovered one, so hovering changes only
        ' the preview and the labels.
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(tabSymbols.SelectedTab.Controls(0), C1.Win.C1FlexGrid.C1FlexGrid)

        Grid.Select(CurrentSelectedRow, CurrentSelectedCol, True)

        RefreshStatus()

        InternalCall = False
    End Sub

    ''' <summary>
    ''' Each style box is enabled only when the current family offers that style. The Regular box is
    ''' not touched here.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()
        inpchkItalic.Enabled = _Font.FontFamily.IsStyleAvailable(FontStyle.Italic)
        inpchkBold.Enabled = _Font.FontFamily.IsStyleAvailable(FontStyle.Bold)
        InpchkUnderline.Enabled = _Font.FontFamily.IsStyleAvailable(FontStyle.Underline)
        inpchkStrikeOut.Enabled = _Font.FontFamily.IsStyleAvailable(FontStyle.Strikeout)
    End Sub

    Private Sub RefreshTab(Page As Integer)
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(tabSymbols.TabPages(Page).Controls(0), C1.Win.C1FlexGrid.C1FlexGrid)
        RefreshFontTable(Grid, Page * 4096)
    End Sub

    ''' <summary>
    ''' Clears all five flags, then sets only the first style the family supports, in the order
    ''' Regular, Italic, Bold, Underline, StrikeOut. If none is available, all flags stay False.
    ''' </summary>
    Private Sub SetStylesToDefaultOrConsistent()
        Regular = False
        Italic = False
        Bold = False
        Underline = False
        StrikeOut = False
        If _Font.FontFamily.IsStyleAvailable(FontStyle.Regular) Then
            Regular = True

        ElseIf _Font.FontFamily.IsStyleAvailable(FontStyle.Italic) Then
            Italic = True

        ElseIf _Font.FontFamily.IsStyleAvailable(FontStyle.Bold) Then
            Bold = True

        ElseIf _Font.FontFamily.IsStyleAvailable(FontStyle.Underline) Then
            Underline = True

        ElseIf _Font.FontFamily.IsStyleAvailable(FontStyle.Strikeout) Then
            StrikeOut = True

        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with 4096 characters starting at Start. The fixed header row holds column
    ''' offsets 0 to 31, and each of the 128 rows holds its index in the fixed first cell. Redraw is
    ''' off while the grid is rebuilt.
    ''' </summary>
    Private Sub RefreshFontTable(Grid As C1.Win.C1FlexGrid.C1FlexGrid, Start As Integer)
        Dim RowHeight As Integer = CInt(1.5 * FlexGridTools.GetCellHeightToFitFontSize(Grid, 2, "Ä"))
        Dim ColumnWidth As Integer = 2 * FlexGridTools.GetCellWidthToFitMeasureString(Grid, 2, "Ä")
        Dim r As Row = Nothing
        With Grid
            .Redraw = False
            .Clear()
            Dim N As CellStyle = .Styles.Add("N")
            .Font = FontFactory.GetFontOrDefault(CurrentFontName, 12, FontStyle.Regular, GraphicsUnit.Point)
            N.Font = FontFactory.GetFontOrDefault(CurrentFontName, 12, FontStyle.Regular, GraphicsUnit.Point)

            Dim I As CellStyle = .Styles.Add("I")
            I.Font = New System.Drawing.Font("Arial", 10, _Font.Style)
            ' These sizes are measured again after the grid font is set to the 12 point current
            ' font, so they follow that font. The values computed at the top are replaced.
            RowHeight = CInt(1.5 * FlexGridTools.GetCellHeightToFitFontSize(Grid, 2, "Ä"))
            ColumnWidth = 2 * FlexGridTools.GetCellWidthToFitMeasureString(Grid, 2, "Ä")
            .Cols.Count = 32 + 1
            .Cols.Fixed = 1
            .Rows.Count = 0
            r = Grid.Rows.Add
            .Rows.Fixed = 1

            'short description:
            '2 Columns: 
            '1. Standard-Content, based on Grid.Font, not fitting to the actual font-size
            '2. Special Content, Font variable
            'Background:
            'Find the possibility to determine a character from a Font.

            For cnt As Integer = 0 To 32
                .Cols(cnt).Width = ColumnWidth
                .Cols(cnt).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                If cnt > 0 Then
                    r(cnt) = cnt - 1
                End If
            Next

            For rowcnt As Integer = 1 To 128
                r = Grid.Rows.Add
                r.Height = RowHeight
                r.Style = .Styles("N")
                For cnt As Integer = 0 To 32
                    If cnt = 0 Then
                        r(cnt) = rowcnt - 1
                    Else
                        ' Cell (rowcnt, cnt) holds code Start + (rowcnt-1)*32 + (cnt-1). For
                        ' example, Start 4096, row 2 and column 1 give 4128.
                        r(cnt) = ChrW(Start + (rowcnt - 1) * 32 + cnt - 1)
                    End If
                Next
            Next
            ' Headers use Arial 10 in _Font's style, so the indices do not depend on the chosen
            ' font. The index column is twice as wide as the others.
            .Cols(0).Style = .Styles("I")
            .Rows(0).Style = .Styles("I")
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(0).Width = 2 * ColumnWidth
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Set when the font changes; RefreshControls consumes it to reset styles and mark every page
    ''' dirty.
    ''' </summary>
    Private NewFont As Boolean = True

    Private _Font As Font = Nothing
    Private OrigFont As Font = Nothing
    Private CurrentFontName As String = ""
    Private CurrentCharacter As String = " "
    Private CurrentCode As Integer = 0
    Private OrigCharacterCode As Integer = 0
    Private OrigFontName As String = ""
    Private OrigFontStyle As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' CurrentRow and CurrentCol follow the mouse, while CurrentSelectedRow and CurrentSelectedCol
    ''' hold the clicked cell.
    ''' </summary>
    Private CurrentRow As Integer = 0
    Private CurrentCol As Integer = 0
    ''' <summary>
    ''' Set only by Grid_DoubleClick. While it is False, every Selected property returns the values
    ''' passed to New.
    ''' </summary>
    Private Valid As Boolean = False
    Private FontFactory As FontFactory = Nothing

    Private ShowFonts As Font
    Private Regular As Boolean = False
    Private Bold As Boolean = False
    Private Italic As Boolean = False
    Private Underline As Boolean = False
    Private StrikeOut As Boolean = False

    ''' <summary>
    ''' Maps page index 0 to 15 to whether that page's grid must be rebuilt with the current font.
    ''' </summary>
    Private TabDirty As Dictionary(Of Integer, Boolean) = Nothing

    Private CurrentSelectedRow As Integer = 0
    Private CurrentSelectedCol As Integer = 0

    Public ReadOnly Property SelectedFontStyle() As FontStyle
        Get
            If Valid Then
                ' The style comes from a font newly built from the current name and flags.
                Return SelectedFont.Style
            Else
                Return OrigFontStyle
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedFontName() As String
        Get
            If Valid Then
                Return CurrentFontName
            Else
                Return OrigFontName
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedFont() As Font
        Get
            If Valid Then
                Return FontFactory.GetFontOrDefault(CurrentFontName, 10, Italic, Bold, Underline, StrikeOut, GraphicsUnit.Point)
            Else
                Return OrigFont
            End If
        End Get
    End Property

    ''' <summary>
    ''' Hiding leaves Valid unchanged, so closing without a double-click makes the properties report
    ''' the original values.
    ''' </summary>
    Private Sub FontEditor_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Hide()
    End Sub


    ''' <summary>
    ''' Relies on MouseEnterCell having already set CurrentRow and CurrentCol for the cell under the
    ''' mouse.
    ''' </summary>
    Private Sub Grid_CellSelect(sender As Object, e As EventArgs)
        CurrentSelectedCol = CurrentCol
        CurrentSelectedRow = CurrentRow
    End Sub

    Private Sub Grids_MouseEnterCell(sender As Object, e As RowColEventArgs)
        ' Ignored while the code itself fills or selects grids.
        If InternalCall Then
            Return
        End If

        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' Tag holds the page's first code; for example, Tag 4096, row 3 and column 5 give 4096 + 4
        ' + 64 = 4164. Header cells are skipped.
        Dim BaseCode As Integer = CInt(Grid.Tag)

        If (e.Col > 0) AndAlso (e.Row > 0) Then
            CurrentCharacter = CStr(Grid(e.Row, e.Col))
            CurrentCol = e.Col
            CurrentRow = e.Row
            CurrentCode = BaseCode + (CurrentCol - 1 + 32 * (CurrentRow - 1))
            RefreshControls()
        End If
    End Sub

    Public ReadOnly Property SelectedCharacter() As String
        Get
            If Valid Then
                Return CurrentCharacter
            Else
                Return ChrW(OrigCharacterCode)
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedCharacterCode() As Integer
        Get
            If Valid Then
                Return CurrentCode
            Else
                Return OrigCharacterCode
            End If
        End Get
    End Property

    ''' <summary>
    ''' All five boxes share this handler, and it reads every box, because RefreshControls writes
    ''' all the flags back to the boxes.
    ''' </summary>
    Private Sub inpchkItalic_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles inpchkItalic.CheckedChanged, inpchkBold.CheckedChanged, InpchkUnderline.CheckedChanged, inpchkStrikeOut.CheckedChanged, inpchkRegular.CheckedChanged
        If InternalCall Then
            Exit Sub
        End If
        Regular = inpchkRegular.Checked
        Italic = inpchkItalic.Checked
        Bold = inpchkBold.Checked
        Underline = InpchkUnderline.Checked
        StrikeOut = inpchkStrikeOut.Checked
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The confirmed character is CurrentCode, set when the mouse entered the double-clicked cell.
    ''' </summary>
    Private Sub Grid_DoubleClick(sender As Object, e As EventArgs)
        Valid = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles both events; the guard stops it from re-entering when code sets the combo.
    ''' </summary>
    Private Sub inpcmbSpecialFonts_ChangeCommitted(sender As System.Object, e As System.EventArgs) Handles inpcmbFonts.ChangeCommitted, inpcmbFonts.SelectedIndexChanged
        If InternalCall Then
            Exit Sub
        End If
        CurrentFontName = inpcmbFonts.Text
        NewFont = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Index 0 lists all fonts, 1 installed fonts only and 2 collection fonts only. The first entry
    ''' becomes the current font, and NewFont forces a rebuild of the grids.
    ''' </summary>
    Private Sub inpoptFontsAll_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles inpoptFontsAll.SelectedIndexChanged
        If InternalCall Then
            Return
        End If
        InternalCall = True
        'Refresh Font List
        inpcmbFonts.Items.Clear()
        If inpoptFontsAll.SelectedIndex = 0 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.All)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        ElseIf inpoptFontsAll.SelectedIndex = 1 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.InstalledOnly)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        ElseIf inpoptFontsAll.SelectedIndex = 2 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.CollectionsOnly)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        End If
        inpcmbFonts.SelectedIndex = 0
        CurrentFontName = inpcmbFonts.Text
        NewFont = True
        InternalCall = False

        RefreshControls()
    End Sub

    ''' <summary>
    ''' Fills the list the same way as the option handler but has no InternalCall guard, so it also
    ''' runs during InitializeControl.
    ''' </summary>
    Private Sub RefreshFontCombo()
        InternalCall = True
        inpcmbFonts.Items.Clear()
        If inpoptFontsAll.SelectedIndex = 0 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.All)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        ElseIf inpoptFontsAll.SelectedIndex = 1 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.InstalledOnly)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        ElseIf inpoptFontsAll.SelectedIndex = 2 Then
            For Each Fontname As String In FontFactory.GetListOfFonts(FontFactory.FontSource.CollectionsOnly)
                inpcmbFonts.Items.AddText(Fontname)
            Next

        End If
        inpcmbFonts.SelectedIndex = 0
        CurrentFontName = inpcmbFonts.Text
        NewFont = True
        InternalCall = False

        RefreshControls()
    End Sub


    Private Sub C1DockingTabPage1_TabIndexChanged(sender As Object, e As EventArgs) Handles tabSymbols.SelectedTabChanged, tabSymbols.TabClick
        If InternalCall Then
            Exit Sub
        End If
        ' RefreshTab does not clear the page's dirty flag, so RefreshControls rebuilds the page a
        ' second time if it was still marked dirty.
        RefreshTab(tabSymbols.SelectedIndex)
        RefreshControls()
    End Sub

End Class
End Namespace
