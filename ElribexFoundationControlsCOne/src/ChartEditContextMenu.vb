' Builds the right-click menus for C1Chart controls in two forms: a classic ContextMenu whose
' items all share one handler and are told apart by item name, and a ContextMenuStrip whose items
' each get their own click handler. Every handler finds its chart the same way, by taking the
' SourceControl of the menu that was opened over it. The handler then passes the work to an
' Eigenschaften dialog, a ChartDialog or a ChartAnnotiations form. Image export settings travel in
' each item's Tag as a Double array {dpi, width in cm, ratio}, which the export handlers unpack.
' When that Tag is missing they fall back to 96 dpi, 16 cm and AsIs.
Option Explicit On
Option Strict On

Imports C1.Win.C1Chart

''' <summary>
''' Erzeugt das  <see cref="System.Windows.Forms.ContextMenu">Kontextmenü</see> für das C1Chart-Control.  
''' </summary>
''' <remarks></remarks>
Public Class ChartEditContextMenu

    ''' <summary>
    ''' The single strip that every public strip builder fills and returns. It is created once per
    ''' instance, so each further call to a builder appends another full set of items to the same
    ''' strip.
    ''' </summary>
    Private Strip As New ContextMenuStrip()
    ''' <summary>
    ''' Within this class this drop-down only receives the separators from CreateOfficeExportStrip
    ''' and an OwnerItem from CreateStandardStrip.
    ''' </summary>
    Private OfficeExportStrip As New ToolStripDropDown()
    ''' <summary>
    ''' Holds the menu most recently built by CreateContextMenu; each call replaces it with a newly
    ''' built menu.
    ''' </summary>
    Private ContextMenu As New System.Windows.Forms.ContextMenu()

    ''' <summary>
    ''' Each of these two delegates is shared by many items, so one method serves all of them.
    ''' OfficeExport_Clicked tells its items apart by their Tag and MainItem_Clicked tells its items
    ''' apart by their Name.
    ''' </summary>
    Private OfficeExportEventHandler As New EventHandler(AddressOf OfficeExport_Clicked)
    Private MainMenuItemEventHandler As New EventHandler(AddressOf MainItem_Clicked)

    ''' <summary>
    ''' The field initializers have already created both objects; the constructor replaces them with
    ''' fresh instances before any builder runs.
    ''' </summary>
    Public Sub New()
        Strip = New ContextMenuStrip()
        OfficeExportStrip = New ToolStripDropDown()
    End Sub


    ''' <summary>
    ''' Eventhandler - Öffnet einen Dialog um ein Diagramm als Bild auszugeben
    ''' </summary>
    ''' <param name="sender"><see cref="System.Windows.Forms.MenuItem">Menüeintrag</see> für die Office Ausgabe.
    ''' Das Tag <see cref="System.Windows.Forms.MenuItem.Tag">Eigenschaft</see>
    ''' wird Anhand der Eigenschaften des Eintrages gefüllt. 
    ''' In dieser Eigenschaft sind das
    ''' <list type="bullet">
    ''' <item>DPI Wert (0),</item> 
    ''' <item>die Bildgröße (1) und </item>
    ''' <item>die Ausrichtung (2)</item>
    ''' </list>
    ''' gespeichert.
    ''' </param>
    ''' <param name="e">nicht benötigtes <see cref="e">Event-Argument</see></param>
    ''' <remarks></remarks>
    Private Sub OfficeExport_Clicked(sender As Object, e As EventArgs)

        ' These defaults apply when the clicked item carries no Double() Tag, for example a parent
        ' item such as "96 dpi" from GetOfficeExportMenuItems.
        Dim DPI = 96
        Dim Size = 16.0F
        Dim Ratio As ChartOutputRatio = ChartOutputRatio.AsIs

        ' TryCast yields Nothing for anything that is not a MenuItem, and that case leads to the
        ' exclamation message box at the end instead of an exception.
        Dim SenderMenuItem As MenuItem = TryCast(sender, System.Windows.Forms.MenuItem)
        If SenderMenuItem IsNot Nothing Then
            If SenderMenuItem.Tag IsNot Nothing Then
                ' The Tag must be a Double array of at least three entries in the order dpi,
                ' width, ratio. A Tag of another type leaves the defaults in place, while a
                ' shorter array throws when it is indexed.
                Dim Settings As Double() = TryCast(SenderMenuItem.Tag, Double())
                If Settings IsNot Nothing Then
                    ' Example: the Tag {300, 8, CDbl(LandScape)} gives DPI = 300, Size = 8 and
                    ' Ratio = LandScape, because the Double is cast straight back into the enum.
                    DPI = CInt(Settings(0))
                    Size = CSng(Settings(1))
                    Ratio = CType(Settings(2), ChartOutputRatio)
                End If
            End If


            ' GetContextMenu walks up from the item to its root ContextMenu, so submenu items also
            ' reach the control the menu was opened over. SourceControl is Nothing if the menu was
            ' not shown over a control.
            Dim SourceControl As System.Windows.Forms.Control = SenderMenuItem.GetContextMenu().SourceControl
            If SourceControl IsNot Nothing Then
                ' den Rest erledigt der Eigenschaftendialog...
                If TypeOf SourceControl Is C1.Win.C1Chart.C1Chart Then

                    Dim TheChart As C1.Win.C1Chart.C1Chart = CType(SourceControl, C1Chart)

                    ' The dialog here is built without a chart, so the chart is passed as the last
                    ' argument of OutputForOfficeAll; the empty string is the first argument.
                    Dim myDialog As New Eigenschaften
                    myDialog.OutputForOfficeAll("", DPI, Size, Ratio, TheChart)
                End If
            End If
        Else
            MsgBox("Der Befehl kann nicht ausgeführt werden.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Der EventHander legt fest, welches Steuerelement der Auslöser des Menüs ist. Mit dieser Methode können Fehler von früheren Strukturen aktiviert werden,
    ''' die das Menü für mehrere Controls verwendbar gemacht hat. 
    ''' Diese weisen eigene Anforderungen und damit auch Ausnahmeregelungen auf.  
    ''' </summary>
    ''' <param name="sender">ein <see cref="System.Windows.Forms.MenuItem">einfacher Menüeintrag</see></param>
    ''' <param name="e">nicht benötigtes <see cref="e">Event-Argument</see></param>
    ''' <remarks></remarks>
    Private Sub MainItem_Clicked(sender As Object, e As EventArgs)
        ' This is the single dispatcher for every item created by CreateContextMenu; the chart is
        ' found in the same way as in OfficeExport_Clicked.
        Dim SenderMenuItem As MenuItem = TryCast(sender, System.Windows.Forms.MenuItem)

        If SenderMenuItem IsNot Nothing Then
            Dim SourceControl As System.Windows.Forms.Control = SenderMenuItem.GetContextMenu().SourceControl
            If SourceControl IsNot Nothing Then
                ' den Rest erledigt der Eigenschaftendialog...
                If TypeOf SourceControl Is C1.Win.C1Chart.C1Chart Then
                    Dim TheChart As C1Chart = CType(SourceControl, C1Chart)

                    ' The case strings must match the Name values set in CreateContextMenu
                    ' exactly. There is no Case Else, so an unmatched name does nothing, and that
                    ' includes the parent item "miSeriesCopy".
                    Select Case SenderMenuItem.Name
                        ' The menu labels tie the second argument to the axis: 1 for the right Y
                        ' axis (miSeriesCopyY1) and 0 for the left Y axis (miSeriesCopyY).
                        Case "miSeriesCopyY1" : ChartDialog.ExportAllDataseries(TheChart, 1)
                        Case "miSeriesCopyY" : ChartDialog.ExportAllDataseries(TheChart, 0)
                        Case "miCopyToClipBoard"
                            Dim dlg As New Eigenschaften(TheChart)
                            dlg.CopyToClipboard()
                        Case "miWizzard"
                            Dim myDialog As New Eigenschaften(TheChart)
                            TheChart.ShowProperties()
                        ' The settings dialog is modal, so Dispose runs only after the user closes
                        ' it.
                        Case "miSettings"
                            Dim myDialog As New Eigenschaften(TheChart)
                            myDialog.ShowDialog()
                            myDialog.Dispose()
                        Case "miDialog"
                            ' ChartDialog and ChartAnnotiations are opened modeless with Show, so
                            ' this handler returns while they stay open.
                            Dim DiaFrm As New ChartDialog(TheChart)
                            DiaFrm.Show()
                        Case "miCommenting"
                            Dim DiaFrm As New ChartAnnotiations(TheChart)
                            DiaFrm.Show()
                    End Select
                End If
            End If

        Else
            MsgBox("Der Befehl kann nicht ausgeführt werden.", MsgBoxStyle.Exclamation)
        End If


    End Sub

    ''' <summary>
    ''' erzeugt das Kontextmenü und legt die Struktur auf die im Control verwendete Zuweisung fest
    ''' Wird in den Chart Konstruktoren als Kontextmenü zugewiesen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateContextMenu() As System.Windows.Forms.ContextMenu
        Dim EinMenu As MenuItem = Nothing
        Dim SeriesMenu As MenuItem = Nothing

        Dim MenuList As New List(Of MenuItem)

        ' Items are gathered in display order, because the List is turned into the menu's item
        ' array at the end.
        EinMenu = New MenuItem("Diagramm in die Zwischenablage kopieren", MainMenuItemEventHandler)
        EinMenu.Name = "miCopyToClipBoard"
        ' ShowShortcut makes the Ctrl+C and F4 keys visible next to the item text.
        EinMenu.Shortcut = Shortcut.CtrlC
        EinMenu.ShowShortcut = True
        MenuList.Add(EinMenu)

        EinMenu = New MenuItem("-")
        MenuList.Add(EinMenu)

        EinMenu = New MenuItem("Ausgabe-Dialog für das Diagramm", MainMenuItemEventHandler)
        EinMenu.Name = "miDialog"
        EinMenu.Shortcut = Shortcut.F4
        EinMenu.ShowShortcut = True
        MenuList.Add(EinMenu)

        EinMenu = New MenuItem("Beschriftungen und Kommentare bearbeiten", MainMenuItemEventHandler)
        EinMenu.Name = "miCommenting"
        MenuList.Add(EinMenu)

        EinMenu = New MenuItem("-")
        MenuList.Add(EinMenu)

        ' The parent item carries the shared handler but has no matching case in MainItem_Clicked;
        ' only its two children start an export.
        SeriesMenu = New MenuItem("Datenreihen in die Zwischenablage kopieren", MainMenuItemEventHandler)
        SeriesMenu.Name = "miSeriesCopy"
        MenuList.Add(SeriesMenu)

        EinMenu = New MenuItem("Datenreihen gegen die linken Y-Achse", MainMenuItemEventHandler)
        EinMenu.Name = "miSeriesCopyY"
        ' The children are attached to the parent item and not to MenuList, so they appear as a
        ' submenu.
        SeriesMenu.MenuItems.Add(EinMenu)
        EinMenu = New MenuItem("Datenreihen gegen die rechte Y-Achse", MainMenuItemEventHandler)
        EinMenu.Name = "miSeriesCopyY1"
        SeriesMenu.MenuItems.Add(EinMenu)

        ' A new menu with new items is built on every call, so each chart that calls this gets its
        ' own menu, and all of them share this instance's two handlers.
        ContextMenu = New System.Windows.Forms.ContextMenu(MenuList.ToArray())

        Return ContextMenu
    End Function

    ''' <summary>
    ''' Builds two parent items, 96 dpi and 300 dpi. Each holds the nine size entries and two
    ''' separators from GetOfficeExportMenuItemsDPI.
    ''' </summary>
    Private Function GetOfficeExportMenuItems() As MenuItem()
        Dim EinMenu As MenuItem = Nothing
        Dim MenuItems As New List(Of MenuItem)()

        EinMenu = New MenuItem("96 dpi", OfficeExportEventHandler)
        EinMenu.MenuItems.AddRange(GetOfficeExportMenuItemsDPI(96))
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("300 dpi", OfficeExportEventHandler)
        EinMenu.MenuItems.AddRange(GetOfficeExportMenuItemsDPI(300))
        MenuItems.Add(EinMenu)

        Return MenuItems.ToArray()
    End Function

    ''' <summary>
    ''' Builds three groups of three sizes (16, 8 and 25 cm wide), each group in landscape, portrait
    ''' and square. The groups are split by "-" separators. Every entry carries the same DPI that
    ''' was passed in.
    ''' </summary>
    Private Function GetOfficeExportMenuItemsDPI(DPI As Double) As MenuItem()
        Dim EinMenu As MenuItem = Nothing
        Dim MenuItems As New List(Of MenuItem)()
        ' Width is changed between the groups. Each Tag array copies the value Width has at that
        ' moment, so a later change leaves the earlier Tags unchanged.
        Dim Width = 16.0

        EinMenu = New MenuItem("16 cm x 11,3 cm", OfficeExportEventHandler)
        ' The labels give heights of about 0.71 times the width for landscape (11.3/16) and about
        ' 1.41 times for portrait (22.6/16). The Tag carries only the width and the ratio.
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.LandScape)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("16 cm x 22,6 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Portrait)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("16 cm x 16 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Square)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("-") : MenuItems.Add(EinMenu)
        ' From here on the Tags carry 8; with DPI 96 the next Tag is {96, 8, LandScape}.
        Width = 8.0

        EinMenu = New MenuItem("8 cm x 5,7 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.LandScape)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("8 cm x 11,3 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Portrait)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("8 cm x 8 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Square)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("-") : MenuItems.Add(EinMenu)
        Width = 25.0
        EinMenu = New MenuItem("25 cm x 17,7 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.LandScape)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("25 cm x 35,3 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Portrait)}
        MenuItems.Add(EinMenu)

        EinMenu = New MenuItem("25 cm x 25 cm", OfficeExportEventHandler)
        EinMenu.Tag = New Double() {DPI, Width, CDbl(ChartOutputRatio.Square)}
        MenuItems.Add(EinMenu)

        Return MenuItems.ToArray()
    End Function

    ''' <summary>
    ''' erzeugt das Kontextmenü und legt die Struktur auf Directivity-Datensätze fest
    ''' </summary>
    ''' <param name="DList">Liste mit den verwendeten Datensätzen</param>
    ''' <param name="cont">Referenz auf das DirectivityEditor-Control</param>
    ''' <returns>ein ContextMenuStrip</returns>
    ''' <remarks></remarks>
    Public Function GetDirectivityContextMenu(ByVal DList As Editors.DirectivityCollection,
                                              ByVal cont As Editors.DirectivityEditor) As ContextMenuStrip

        ' The standard copy, export, save and settings entries come first, and the directivity
        ' entries are appended directly after the settings entry with no separator.
        CreateStandardStrip()

        ' An empty collection leaves only the standard entries. Every entry gets the Name of its
        ' Labeling as its text, so two datasets with the same name give two items that look the
        ' same.
        For Each item As Editors.Directivity In DList.Items()
            Dim myMenu As New ToolStripMenuItem
            myMenu.Text = item.Labeling.Name
            Me.Strip.Items.Add(myMenu)
            ' All directivity entries share one handler on the editor, which has to tell them
            ' apart by the sender it receives.
            AddHandler myMenu.Click, AddressOf cont.ShowSelectedDirectivities
        Next

        Return Strip
    End Function


    ''' <summary>
    ''' Returns the shared Strip filled only with the standard entries.
    ''' </summary>
    Public Function GetSimpleMenu() As ContextMenuStrip

        CreateStandardStrip()
        Return Strip
    End Function

    ''' <summary>
    ''' Builds exactly the same standard strip as GetSimpleMenu.
    ''' </summary>
    Public Function GetHirschSpecialeMenu() As ContextMenuStrip
        CreateStandardStrip()
        Return Strip
    End Function

    ''' <summary>
    ''' The Tag layout matches the classic menu: {dpi, width in cm, ratio}. Landscape,
    ''' portrait and square entries go onto TheStrip; the separators go onto
    ''' OfficeExportStrip instead.
    ''' </summary>
    Private Sub CreateOfficeExportStrip(TheStrip As ContextMenuStrip)
        ' Adds twelve entries in this order: 16 cm at 300 dpi, 16 cm at 96 dpi, 8 cm at 300 dpi, 8
        ' cm at 96 dpi, each group as landscape, portrait and square. All of them go through
        ' CopyGraphToClipboardOffice.
        Dim EinMenu As New ToolStripMenuItem

        EinMenu.Text = "16 cm breit, Querformat, 300 dpi"
        EinMenu.Tag = New Double() {300, 16, CDbl(ChartOutputRatio.LandScape)}
        ' The handler later reads Owner as a ContextMenuStrip to find the chart. Adding the item
        ' to TheStrip makes that strip its owner as well.
        EinMenu.Owner = Me.Strip
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "16 cm breit, Hochformat, 300 dpi"
        EinMenu.Tag = New Double() {300, 16, CDbl(ChartOutputRatio.Portrait)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "16 cm breit, Quadrat, 300 dpi"
        EinMenu.Tag = New Double() {300, 16, CDbl(ChartOutputRatio.Square)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        ' The separator goes to OfficeExportStrip and not to TheStrip, so the twelve entries
        ' appear next to each other in the strip without any separator.
        OfficeExportStrip.Items.Add(New ToolStripSeparator)

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "16 cm breit, Querformat, 96 dpi"
        EinMenu.Tag = New Double() {96, 16, CDbl(ChartOutputRatio.LandScape)}
        EinMenu.Owner = Me.Strip
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "16 cm breit, Hochformat, 96 dpi"
        EinMenu.Tag = New Double() {96, 16, CDbl(ChartOutputRatio.Portrait)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "16 cm breit, Quadrat, 96 dpi"
        EinMenu.Tag = New Double() {96, 16, CDbl(ChartOutputRatio.Square)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        OfficeExportStrip.Items.Add(New ToolStripSeparator)


        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Querformat, 300 dpi"
        EinMenu.Tag = New Double() {300, 8, CDbl(ChartOutputRatio.LandScape)}
        EinMenu.Owner = Me.Strip
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Hochformat, 300 dpi"
        EinMenu.Tag = New Double() {300, 8, CDbl(ChartOutputRatio.Portrait)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Quadrat, 300 dpi"
        EinMenu.Tag = New Double() {300, 8, CDbl(ChartOutputRatio.Square)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        OfficeExportStrip.Items.Add(New ToolStripSeparator)

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Querformat, 96 dpi"
        EinMenu.Tag = New Double() {96, 8, CDbl(ChartOutputRatio.LandScape)}
        EinMenu.Owner = Me.Strip
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Hochformat, 96 dpi"
        EinMenu.Tag = New Double() {96, 8, CDbl(ChartOutputRatio.Portrait)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "8 cm breit, Quadrat, 96 dpi"
        EinMenu.Tag = New Double() {96, 8, CDbl(ChartOutputRatio.Square)}
        TheStrip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboardOffice

        OfficeExportStrip.Items.Add(New ToolStripSeparator)

    End Sub

    ''' <summary>
    ''' Final order in Strip: copy, separator, the twelve export entries, save, separator, settings.
    ''' </summary>
    Private Sub CreateStandardStrip()
        Dim EinMenu As New ToolStripMenuItem

        EinMenu.Text = "In Zwischenablage kopieren"
        Strip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf CopyGraphToClipboard

        Strip.Items.Add(New ToolStripSeparator)
        ' The export entries are placed into the same Strip between the copy and save entries, not
        ' into a submenu.
        CreateOfficeExportStrip(Strip)

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "In Datei speichern ..."
        Strip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf SaveGraphToFile

        Strip.Items.Add(New ToolStripSeparator)

        EinMenu = New ToolStripMenuItem
        EinMenu.Text = "Einstellungen"
        Strip.Items.Add(EinMenu)
        AddHandler EinMenu.Click, AddressOf ShowPropertyWindow

        OfficeExportStrip.OwnerItem = Strip.OwnerItem

    End Sub

    ''' <summary>
    '''  Speichert das Diagramm durch Aufruf des Eigenschaftenfensters als Datei 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveGraphToFile(sender As Object, e As EventArgs)
        ' CType throws for a sender that is not a ToolStripItem instead of returning Nothing, so
        ' the test below only catches a Nothing sender.
        Dim TheItem As ToolStripItem = CType(sender, ToolStripItem)
        If TheItem IsNot Nothing Then
            ' The chart is found through the strip that owns the clicked item. This works because
            ' every standard entry was added directly to Strip.
            Dim TheStrip As ContextMenuStrip = CType(TheItem.Owner, ContextMenuStrip)
            If TheStrip IsNot Nothing Then
                Dim TheControl As System.Windows.Forms.Control = TheStrip.SourceControl
                ' The CType cast throws if the strip was opened over a control that is not a
                ' C1Chart. A Nothing control passes through as Nothing.
                Dim Dialog As New Eigenschaften(CType(TheControl, C1Chart))
                Dialog.SaveToFile("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copy Graph to Clipboard as PNG-File (windows system directory)
    ''' </summary>
    ''' <param name="sender"> is the answer of the user.... </param>
    ''' <param name="e">nicht benötigtes <see cref="e">Event-Argument</see></param>
    ''' <remarks></remarks>
    Private Sub CopyGraphToClipboardOffice(sender As Object, e As EventArgs)
        ' The same defaults and Tag layout apply as in OfficeExport_Clicked, so every strip export
        ' entry needs its three-entry Double array.
        Dim DPI = 96
        Dim Size = 16.0F
        Dim Ratio As ChartOutputRatio = ChartOutputRatio.AsIs

        ' Every entry that uses this handler was given a Tag array in CreateOfficeExportStrip, so
        ' the defaults only matter if that Tag is changed.
        Dim TheItem As ToolStripItem = CType(sender, ToolStripItem)
        If TheItem.Tag IsNot Nothing Then
            Dim Settings As Double() = TryCast(TheItem.Tag, Double())
            If Settings IsNot Nothing Then
                DPI = CInt(Settings(0))
                Size = CSng(Settings(1))
                Ratio = CType(Settings(2), ChartOutputRatio)
            End If
        End If

        Dim TheStrip As ContextMenuStrip = CType(TheItem.Owner, ContextMenuStrip)
        If TheItem IsNot Nothing Then
            TheStrip = CType(TheItem.Owner, ContextMenuStrip)
            If TheStrip IsNot Nothing Then
                Dim TheControl As System.Windows.Forms.Control = TheStrip.SourceControl
                ' Here the chart goes in through the Eigenschaften constructor, so Nothing is
                ' passed where OfficeExport_Clicked passes the chart.
                Dim Dialog As New Eigenschaften(CType(TheControl, C1Chart))
                Dialog.OutputForOfficeAll("", DPI, Size, Ratio, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    '''  Copy Graph to Clipboard as PNG-File (windows system directory)
    ''' </summary>
    ''' <param name="sender"> is the answer of the user.... should be "<c>No</c>"</param>
    ''' <param name="e">nicht benötigtes <see cref="e">Event-Argument</see></param>
    ''' <remarks></remarks>
    Private Sub CopyGraphToClipboard(sender As Object, e As EventArgs)
        ' This follows the same route from item to strip to source control as SaveGraphToFile, and
        ' then copies through the dialog.
        Dim TheItem As ToolStripItem = CType(sender, ToolStripItem)
        If TheItem IsNot Nothing Then
            Dim TheStrip As ContextMenuStrip = CType(TheItem.Owner, ContextMenuStrip)
            If TheStrip IsNot Nothing Then
                Dim TheControl As System.Windows.Forms.Control = TheStrip.SourceControl
                Dim Dialog As New Eigenschaften(CType(TheControl, C1Chart))
                ' The dialog is created only to do the copy and is never shown.
                Dialog.CopyToClipboard()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zeigt das Property Sheet für die direkten Charteinstellungen an Benutzer einiges verstellen; ist aber je nach dem gefährlich.....
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ShowPropertyWindow(sender As Object, e As EventArgs)
        ' This follows the same route from item to strip to chart as the other strip handlers.
        Dim TheItem As ToolStripItem = CType(sender, ToolStripItem)
        If TheItem IsNot Nothing Then
            Dim TheStrip As ContextMenuStrip = CType(TheItem.Owner, ContextMenuStrip)
            If TheStrip IsNot Nothing Then
                Dim TheControl As System.Windows.Forms.Control = TheStrip.SourceControl
                Dim Dialog As New Eigenschaften(CType(TheControl, C1Chart))
                ' The properties dialog is modal, so Dispose only runs after the user closes it.
                Dialog.ShowDialog()
                Dialog.Dispose()
            End If
        End If
    End Sub

End Class
