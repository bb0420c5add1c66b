' Builds WinForms context menus of standard commands for a C1FlexGrid and carries out those
' commands on the grid. GetSimpleMenu, GetSimpleMenuAsSubMenu and GetTorvodorSpecialeMenu store
' the grid in SourceGrid and then call AddMenuItems. AddMenuItems asks the GetMenu… functions for
' new items, and each item is tagged with that grid and wired to one click handler. The same six
' groups (formatting, show/hide, copy, font, freezing, export) appear either as one submenu per
' group or flat with separators between them. Each handler first resolves its grid through
' GetRelevantFlexGrid, from the item's Tag or else from the control the context menu was opened
' on, and then acts on the cursor cell and the selection.
Imports C1.Win.C1FlexGrid
Imports System.IO.File
Imports System.Environment

''' <summary>
''' Stellt ein CONTEXT-MENÜ zur Verfügung, um THELET zu editieren
''' </summary>
Public Class TableEditContextMenu
    ''' <summary>
    ''' Das Context- MENÜ
    ''' </summary>

    Private ContextMenu As New ContextMenu()
    ''' <summary>
    ''' Grid passed to the last Get… call. It is copied into the Tag of every item built afterwards,
    ''' so items built while it is Nothing fall back to the menu's SourceControl when clicked.
    ''' </summary>
    Private SourceGrid as C1FlexGrid = Nothing
    ''' <summary>
    ''' Strip handed out by GetSimpleMenu and GetTorvodorSpecialeMenu. GetSimpleMenu replaces it
    ''' with a new instance on every call, while GetTorvodorSpecialeMenu adds its items to whichever
    ''' instance is current.
    ''' </summary>
    Private Strip AS new ContextMenuStrip
    Public Sub New()
        Strip.Text = "Befehle gegen eine Tabelle"
    End Sub
    ''' <summary>
    ''' Gibt ein Context_Menü der Standard Befehle gegen eine Tabelle zurück
    ''' </summary>
    ''' <param name="SourceGrid">Die Tabelle, worauf die Befehle angewendet werden sollen. Wird dies nicht angegeben, wird der Source der aktuellen Tabelle benutzt</param>
    ''' <param name="AsSubMenu"> Die Standard befehle werden als Submenüs angegeben</param>
    Public Function GetSimpleMenu(Optional SourceGrid As C1.Win.C1FlexGrid.C1FlexGrid= nothing, Optional AsSubMenu as boolean = true) As ContextMenuStrip
        ' A new strip per call leaves menus already handed out untouched, and it means the text
        ' set in New is not on this strip.
        strip = new ContextMenuStrip
        ' Stored before the items are built, because each GetMenu… function reads this field when
        ' it sets an item's Tag.
        Me.SourceGrid = SourceGrid
        CreateStandardStrip(AsSubMenu)
        Return Strip
    End Function
    
    Public Function GetSimpleMenuAsSubMenu(SourceGrid As C1.Win.C1FlexGrid.C1FlexGrid) As ToolStripMenuItem
        Me.SourceGrid = SourceGrid
        ' Returns one parent item that holds all groups as nested submenus, so the caller can
        ' insert it into its own menu. No strip is created or changed here.
        return CreateStandardSubMenuItem()
    End Function

    Public Function GetTorvodorSpecialeMenu() AS ContextMenuStrip
        ' Keeps SourceGrid from any earlier call, so these items carry that grid in their Tag, or
        ' Nothing if none was set, in which case the clicked strip's SourceControl decides.
        CreateStandardStrip(true)
        Return Strip
    End Function
    Private Function CreateStandardSubMenuItem() AS ToolStripMenuItem
        Dim Item AS New ToolStripMenuItem
        Dim Items As ToolStripItemCollection
        Items = Item.DropDownItems
        with Item
            .Text = "Standardbefehle"
            .ToolTipText = "Nützliche Befehle gegen eine Tabelle"
        End With
        ' True is passed, so inside this single item each group is again a submenu of its own.
        AddMenuItems(Items, True)
        Return Item
    End Function
    Private Function GetMenuExport() As ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem As ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "als EXCEL-Tabelle speichern"
            .ToolTipText = "die Tabelle als EXCEL-Tabelle speichern"
            ' Tag ties the item to the grid known when the menu is built. GetRelevantFlexGrid
            ' reads it before it looks at the menu's SourceControl.
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ExportTable
        End With
        return itemlist.ToArray
  
    End Function
    Private Function GetMenuItemsCopy() AS ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem As ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "gesamte Tabelle kopieren"
            .ToolTipText = "die gesamte Tabelle in die Zwischenablage kopieren"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf CopyTableToClipboard
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählten Bereich kopieren"
            .ToolTipText = "ausgewählten Bereich der Tabelle in die Zwischenablage kopieren"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf CopySelectedRangeToClipboard
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählten Bereich mit Kopfzeilen kopieren"
            .ToolTipText = "ausgewählten Bereich der Tabelle mit den zugehörigen Zeilen- und Spaltenüberschriften in die Zwischenablage kopieren"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf CopySelectedRangeWithHeaderToClipboard
        End With
        return itemlist.ToArray

    End Function

    Private Function GetMenuItemsRowColVisibility() As ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem As ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählte Spalte(n) ausblenden"
            .ToolTipText = "Blendet die Spalte(n) aus, deren Zellen ausgewählt sind"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf HideColumns
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "alle Spalten zwischen den ausgewählten Spalten einblenden"
            .ToolTipText = "Blendet alle Spalten ein, die zwischen den ausgewählten Spalten ausgeblendet sind"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ShowColumns
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "alle Spalten einblenden"
            .ToolTipText = "Blendet alle Spalten ein"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ShowAllColumns
        End With
        ' Separates the column commands above from the row commands below within the same group.
        itemlist.Add(new ToolStripSeparator)
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählte Zeile(n) ausblenden"
            .ToolTipText = "Blendet die Zeilen(n) aus, deren Zellen ausgewählt sind"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf HideRows
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "alle Zeilen einblenden"
            .ToolTipText = "Blendet alle Zeilen ein"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ShowAllRows
        End With
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "alle Zeilen zwischen den ausgewählten Zeilen einblenden"
            .ToolTipText = "Blendet alle Zeilen ein, die zwischen den ausgewählten Zeilen ausgeblendet sind"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ShowRows
        End With
        return itemlist.ToArray

    End Function

    Private Function GetMenuItemsFormatting() AS ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem as ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Zellengröße automatische anpassen"
            .ToolTipText = "Die Zeilenhöhen u d Spaltenbreiten werden so bestimmt, dass Text und Bilder in die Zellen passen"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf AutoSizeGrid
        End With

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Zeilenhöhe an Zelleninhalt anpassen"
            .ToolTipText = "Die Zeilenhöhe wird so bestimmt, dass Text und Bilder in der Tabellenzeile in die Zeile passen"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf AutoSizeSelectedRows
        End With
        
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Spaltenbreite an Zelleninhalt anpassen"
            .ToolTipText = "Die Spaltbreite wird so bestimmt, dass Text und Bilder in der Tabellenspalte in die Spalte passen"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf AutoSizeSelectedCols
        End With

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Layout, Ausgabe und Sortierung ..."
            .ToolTipText = "Öffnet den Dialog für Layout, Ausgabe und Sortierung der Tabelle"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf ShowPropertyWindow
        End With
        return itemlist.ToArray
    End Function

    Private Function GetMenuItemsFreezing() AS ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem As ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählte Zeilen einfrieren"
            .ToolTipText = "Eingefrorene Zeilen werden nicht gescrollt"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf FreezeRows
        End With

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "ausgewählte Spalten einfrieren"
            .ToolTipText = "Eingefrorene Spalten werden nicht gescrollt"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf FreezeCols
        End With
        
        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Einfrieren aufheben"
            .ToolTipText = "Zeilen und Spalten werden wieder gescrollt"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf FreezeCancel
        End With
        return itemlist.ToArray
    End Function

    Private Function GetMenuItemsFont() AS ToolStripItem()
        Dim ItemList As New List(Of ToolStripItem)
        Dim tempItem as ToolStripMenuItem = nothing

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Schrift größer"
            .ToolTipText = "Die Schrift vergrößern "
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf FontEnlarge
        End With

        tempItem = New ToolStripMenuItem
        with tempItem
            .Text = "Schrift kleiner"
            .ToolTipText = "Die Schrift verkleinern"
            .Tag = SourceGrid
            itemlist.add(tempItem)
            AddHandler .Click, AddressOf FontDecrease
        End With
        return itemlist.ToArray
    End Function

    Private Sub AddMenuItems(C As ToolStripItemCollection, AsSubMenu As boolean)

        ' Fills C with the six command groups in a fixed order: formatting, show/hide, copy, font,
        ' freezing, export. Each GetMenu… call creates new items with their own handler bindings,
        ' so no item is shared between two menus.
        Dim Item as ToolStripMenuItem = nothing

        Item = New ToolStripMenuItem
        With Item
            .AutoToolTip = true
            .Text = "Formatieren"
            .ToolTipText = "Ändern der Zeilenhöhen und Spaltenbreiten"
            .Tag = SourceGrid

            ' In submenu mode the group becomes one parent item. Otherwise its items go straight
            ' into C, followed by a separator that closes the group.
            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuItemsFormatting)
                c.Add(Item)
            Else
                c.AddRange(GetMenuItemsFormatting)
                c.Add(new ToolStripSeparator)
            End If
        End With

        Item = New ToolStripMenuItem
        With Item
            .Text = "Ein-/Ausblenden"
            .ToolTipText = "Ein- und Ausblenden von Zeilen und Spalten"
            .Tag = SourceGrid

            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuItemsRowColVisibility)
                c.Add(Item)
            Else
                c.AddRange(GetMenuItemsRowColVisibility)
                c.Add(new ToolStripSeparator)
            End If
        End With


        Item = New ToolStripMenuItem
        With Item
            .Text = "In die Zwischenablage kopieren"
            .ToolTipText = "Kopieren von Bereichen oder der gesamten Tabelle in die Zwischenablage"
            .Tag = SourceGrid
            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuItemsCopy)
                c.Add(Item)
            Else
                c.AddRange(GetMenuItemsCopy)
                c.Add(new ToolStripSeparator)
            End If
        End With

        Item = New ToolStripMenuItem
        With Item
            .Text = "Schrift"
            .ToolTipText = "Die Schriftgröße verändern"
            .Tag = SourceGrid
            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuItemsFont)
                c.Add(Item)
            Else
                c.AddRange(GetMenuItemsFont)
                c.Add(new ToolStripSeparator)
            End If
        End With

        Item = New ToolStripMenuItem
        With Item
            .Text = "Einfrieren"
            .ToolTipText = "Zeilen oder Spalten einfrieren"
            .Tag = SourceGrid

            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuItemsFreezing)
                c.Add(Item)
            Else
                c.AddRange(GetMenuItemsFreezing)
                c.Add(new ToolStripSeparator)
            End If
        End With

        Item = New ToolStripMenuItem
        With Item
            .Text = "Exportieren"
            .ToolTipText = "Tabelle in eine EXCEL-Datei exportieren"
            .Tag = SourceGrid
            ' In submenu mode a separator is added only after this last group, so in both modes
            ' the finished menu ends with a separator.
            If AsSubMenu then
                Item.DropDownItems.AddRange(GetMenuExport)
                c.Add(Item)
                c.Add(new ToolStripSeparator)
            Else
                c.AddRange(GetMenuExport)
                c.Add(new ToolStripSeparator)
            End If
        End With


    End Sub
    Private Sub CreateStandardStrip(AsSubMenü As boolean)

        ' Items are added to the strip currently held in the field, not to a new one.
        Dim Items As ToolStripItemCollection = Strip.items

        AddMenuItems(Items, AsSubMenü)
    End Sub
    Private Sub ShowPropertyWindow(sender As Object, e As EventArgs)
        ' ShowDialog is modal, so the click handler returns only after the editor has been closed.
        Dim PropertyEditor As TableEdit = New TableEdit(Me.GetRelevantFlexGrid(sender))
        PropertyEditor.ShowDialog()
    End Sub


    Private Sub ShowColumns(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Walks every column between the cursor column and the selection end column, in either
            ' order. For a single selected cell, only that column is affected.
            For i = Math.Min(.Col, .ColSel) To Math.Max(.Col, .ColSel)
                .Cols.Item(i).Visible = True
            Next
        End With
    End Sub
    Private Sub ShowAllColumns(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Starts at 0, so fixed columns are made visible too. For example, a grid with 6
            ' columns covers indices 0 to 5.
            For i = 0 To .Cols.Count - 1
                .Cols.Item(i).Visible = True
            Next
        End With
    End Sub

    Private Sub ShowRows(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Same range rule as ShowColumns, applied to rows. For example, Row 6 and RowSel 2
            ' make rows 2 to 6 visible.
            For i = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                .Rows.Item(i).Visible = True
            Next

        End With
    End Sub
    Private Sub ShowAllRows(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Starts at 0, so fixed rows are included as well.
            For i = 0 To .Rows.Count - 1
                .Rows.Item(i).Visible = True
            Next
        End With
    End Sub


    Private Sub ShowCellContentInMessegebox(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)

        Dim c As Integer = SourceGrid.ColSel
        Dim r As Integer = SourceGrid.RowSel

        Dim CR as CellRange = SourceGrid.GetCellRange(r, c)
        
        Try
            MsgBox(CR.DataDisplay.ToString, MsgBoxStyle.Information, "Inhalt der Tabellenzelle")
        Catch
        End Try
    End Sub
    Private Sub CopySelectedRangeWithHeaderToClipboard(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        Dim OldMode As ClipboardCopyModeEnum = SourceGrid.ClipboardCopyMode
        ' BeginUpdate holds back repainting while the mode is swapped and the copy runs; EndUpdate
        ' below is the matching call.
        SourceGrid.BeginUpdate()
        ' The mode set here is used for this copy only; the previous mode is put back afterwards.
        SourceGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataAndAllHeaders
        SourceGrid.Copy
        SourceGrid.ClipboardCopyMode = OldMode
        SourceGrid.EndUpdate()
    End Sub

    Private Sub CollapseMenu(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        Dim p As Point = SourceGrid.ContextMenuStrip.Location
        SourceGrid.ContextMenuStrip = GetSimpleMenu(SourceGrid,True)
        SourceGrid.ContextMenuStrip.show(p)
    End Sub


    Private Sub ExpandMenu(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        Dim p As Point = SourceGrid.ContextMenuStrip.Location
        SourceGrid.ContextMenuStrip = GetSimpleMenu(SourceGrid,false)
        SourceGrid.ContextMenuStrip.show(p)

    End Sub

    Private Sub ExportTable(sender As Object, e As EventArgs)
        ' Stays False unless the target file is new or the user agrees to overwrite it. SaveExcel
        ' is called only when it is True.
        Dim DeleteFileAndReplace As Boolean = false
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        Dim ExportFlags As FileFlags = FileFlags.AsDisplayed
        Using saveFileDialog1 As New SaveFileDialog()
        With saveFileDialog1
            Dim Pfad as string = ""
            ' The save dialog opens on the current user's desktop folder.
            Pfad = GetFolderPath(SpecialFolder.Desktop)
            .InitialDirectory = Pfad
            .Title = "Export der Tabelle"
            .Filter = "MS EXCEL Datei (*.xls)|*.xls"
            
            ' Cancelling the file dialog falls into the empty Cancel case, so nothing is written.
            Select Case .ShowDialog()
                Case DialogResult.Cancel
                Case DialogResult.OK
                    If System.IO.File.Exists(.FileName) Then
                        ' DefaultButton2 preselects No, so pressing Enter does not overwrite.
                        ' Answering No leaves the flag False.
                        Select Case MsgBox("Die Datei ist bereits vorhanden. Möchten Sie die Datei überschreiben", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
                            Case MsgBoxResult.Cancel
                                DeleteFileAndReplace = false
                            Case MsgBoxResult.Yes
                                DeleteFileAndReplace = true
                        End Select
                    Else
                        DeleteFileAndReplace = true
                    End If
                    If DeleteFileAndReplace Then
                        ' Writes the grid to the file chosen in the dialog, using the flags set at
                        ' the top of the method.
                        SourceGrid.SaveExcel(.FileName, ExportFlags)
                    End If
            End Select
        End With
        End Using
    End Sub

    Private Sub CopySelectedRangeToClipboard(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        Dim OldMode As ClipboardCopyModeEnum = SourceGrid.ClipboardCopyMode
        SourceGrid.BeginUpdate()
        ' The mode set here is used for this copy only; the previous mode is put back afterwards.
        SourceGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataOnly 
        SourceGrid.Copy
        SourceGrid.ClipboardCopyMode = OldMode
        SourceGrid.EndUpdate()
    End Sub

    Private Sub CopyTableToClipboard(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = GetRelevantFlexGrid(sender)
        Dim OldMode As ClipboardCopyModeEnum = SourceGrid.ClipboardCopyMode
        ' Cursor and selection are saved first, because selecting the whole grid below replaces
        ' them.
        Dim Row As integer = SourceGrid.Row
        Dim Col As integer = SourceGrid.Col
        Dim RowSel As integer = SourceGrid.RowSel
        Dim ColSel As integer = SourceGrid.ColSel
        SourceGrid.BeginUpdate()
        ' Covers the fixed rows and columns as well. For example, 10 rows and 5 columns give the
        ' range (0,0) to (9,4).
        Dim All as CellRange = SourceGrid.GetCellRange(0,0, SourceGrid.Rows.Count - 1, SourceGrid.Cols.Count - 1) 
        SourceGrid.Select(All)
        SourceGrid.ClipboardCopyMode = ClipboardCopyModeEnum.DataOnly
        SourceGrid.Copy
        ' Row and Col are restored first and RowSel and ColSel after them, which puts back the
        ' cursor and the selection end saved above.
        SourceGrid.Row = Row
        SourceGrid.Col = col
        SourceGrid.RowSel = RowSel
        SourceGrid.ColSel = ColSel
        ' The previous clipboard mode is put back, as in the other copy commands.
        SourceGrid.ClipboardCopyMode = OldMode
        SourceGrid.EndUpdate()
    End Sub
    Private Sub HideColumns(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Hides each column from the lower to the higher of Col and ColSel. For example, Col 5
            ' and ColSel 3 hide columns 3, 4 and 5.
            For i = Math.Min(.Col, .ColSel) To Math.Max(.Col, .ColSel)
                .Cols.Item(i).Visible = False
            Next
        End With
    End Sub
    Private Sub HideRows(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Hides each row from the lower to the higher of Row and RowSel. A single selected
            ' cell hides only its own row.
            For i = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                .Rows.Item(i).Visible = False
            Next
        End With
    End Sub

    ''' <summary>
    ''' Finds the grid a menu item acts on. The item's Tag is checked first, then the SourceControl
    ''' of the ContextMenuStrip that owns the item. For items inside a submenu drop-down, the
    ''' owning items are followed up to that ContextMenuStrip. When neither gives a
    ''' C1FlexGrid, an exception is thrown, so every handler below either gets a grid or never runs
    ''' its body.
    ''' </summary>
    Private Function GetRelevantFlexGrid(Sender As Object) As C1FlexGrid
        Dim Item As ToolStripItem = TryCast(Sender, ToolStripItem)
        Dim tablebyname As C1FlexGrid = Nothing
        Dim ci As MenuItem = TryCast(Sender, MenuItem)

        If Item IsNot Nothing Then
            tablebyname = TryCast(Item.Tag, C1.Win.C1FlexGrid.C1FlexGrid)
            If tablebyname IsNot Nothing Then
                Return tablebyname
            End If

            Dim OwnerStrip As ToolStrip = Item.Owner
            ' ContextMenuStrip is itself a ToolStripDropDown, so the loop stops on it explicitly.
            ' For a command in the Formatieren submenu, Owner is that submenu's drop-down, its
            ' OwnerItem is the Formatieren item, and that item's Owner is the context menu strip,
            ' where the walk ends.
            Do While TypeOf OwnerStrip Is ToolStripDropDown AndAlso Not TypeOf OwnerStrip Is ContextMenuStrip AndAlso DirectCast(OwnerStrip, ToolStripDropDown).OwnerItem IsNot Nothing
                OwnerStrip = DirectCast(OwnerStrip, ToolStripDropDown).OwnerItem.Owner
            Loop
            Dim StripParent As ContextMenuStrip = TryCast(OwnerStrip, ContextMenuStrip)
            If StripParent IsNot Nothing Then
                ' SourceControl is the control the strip was opened on, so an untagged strip
                ' assigned to several grids acts on whichever grid was right-clicked.
                tablebyname = TryCast(StripParent.SourceControl, C1FlexGrid)
                If tablebyname IsNot Nothing Then
                    Return tablebyname
                Else
                    Throw New Exception("Falsches Context Menü: Dieses gilt für C1 FlexGrids")
                End If
            Else
                ' Reached when the walk ends on a strip that is not a ContextMenuStrip, such as a
                ' menu bar or toolbar.
                Throw New Exception("Das ist kein Menu-Item")
            End If
        Else
            ' Reached when the sender is not a ToolStripItem at all.
            Throw New Exception("Dies ist kein Context-Menü")
        End If
    End Function
    Private Sub FontDecrease(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = GetRelevantFlexGrid(sender)
        Dim NewFont As Font

        ' One point smaller per click. At a size of 1 or less, the font is left as it is, because a size
        ' must be greater than zero. Only the family and size are carried over; the two-argument
        ' constructor gives a regular style.
        If SourceGrid.Font.Size <= 1 Then Return
        ' For example, 8.25 pt becomes 7.25 pt. At 1.5 pt the result is 0.5 pt, which is still
        ' above zero and therefore accepted.
        NewFont = New Font(SourceGrid.Font.FontFamily, SourceGrid.Font.Size - 1)
        SourceGrid.BeginUpdate()
        SourceGrid.Font = NewFont
        SourceGrid.EndUpdate()
    End Sub
    Private Sub FontEnlarge(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = GetRelevantFlexGrid(sender)
        Dim NewFont As Font

        ' One point larger per click, with no upper limit. As in FontDecrease, only the family and
        ' size are carried over; for example, 9 pt becomes 10 pt.
        NewFont = New Font(SourceGrid.Font.FontFamily, SourceGrid.Font.Size + 1)
        SourceGrid.BeginUpdate()
        SourceGrid.Font = NewFont
        SourceGrid.EndUpdate()

    End Sub

    Private Sub AutoSizeGrid(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        ' Sizes the rows and columns of the whole grid, unlike the two commands further down that
        ' handle only the selected range.
        FlexGridTools.AutoSize(SourceGrid)
    End Sub
    Private Sub FreezeCancel(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        ' Setting both counts to 0 lets every row and column scroll again.
        SourceGrid.Cols.Frozen = 0
        SourceGrid.Rows.Frozen = 0
    End Sub
    Private Sub FreezeRows(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        ' The number of frozen rows is taken from the cursor row index. For example, a cursor in
        ' row 3 gives Frozen = 3, and a cursor in row 0 gives 0, the same result as cancelling the
        ' freeze.
        SourceGrid.Rows.Frozen = SourceGrid.Row
    End Sub
    Private Sub FreezeCols(sender As Object, e As EventArgs)
        Dim Sourcegrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        ' The number of frozen columns is taken from the cursor column index. For example, a
        ' cursor in column 2 gives Frozen = 2.
        Sourcegrid.Cols.Frozen = Sourcegrid.Col
    End Sub
    Private Sub AutoSizeSelectedCols(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)
        With SourceGrid
            ' Each column between the cursor column and ColSel, in either order, is sized on its own.
            For i = Math.Min(.Col, .ColSel) To Math.Max(.Col, .ColSel)
                FlexGridTools.AutoSizeSpecificCol(SourceGrid, i)
            Next
        End With
    End Sub

    Private Sub AutoSizeSelectedRows(sender As Object, e As EventArgs)
        Dim SourceGrid As C1FlexGrid = Me.GetRelevantFlexGrid(sender)

        With SourceGrid
            ' Each row between the cursor row and RowSel, in either order, is sized on its own.
            For i = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                ' FlexGridTools sizes each row separately, so rows outside the range keep their
                ' height.
                FlexGridTools.AutoSizeSpecificRow(SourceGrid, i)
            Next
        End With
    End Sub
End Class
