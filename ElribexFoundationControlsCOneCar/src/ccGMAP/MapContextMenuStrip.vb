' Builds and runs a German-language context menu for a GMap.NET map control of type ccGMAPControl.
' The menu can show or hide markers, labels, routes and polygons, copy one label's format to its
' group or to all labels, edit a polygon's fill and stroke, set label overlap control, add and
' remove temporary labels, and copy or save the map as an image. GetSimpleMenu builds a fresh
' strip through CreateStandardStrip and AddMenuItems, which take item groups from the GetMenu
' functions and wire each command item's Click to a handler here. All handlers share the map's
' selection state. RefreshMenus reads the selected label into HaveMarker and IsTempMarker, and
' RefreshStatus then enables items by their Name, so both need to run before the menu is shown for
' the label items to match the selection. Most handlers end by clearing the map's selections.
Imports C1.Win.C1Win7Pack
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Drawing
Imports CC1 = Elribex.Foundation.Controls.COne
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Drawing

Namespace ccGMAP
Public Class MapContextMenuStrip
    ''' <summary>
    ''' The map every handler acts on. The constructor sets it and RefreshMenus replaces it, and the
    ''' handlers use this field rather than the Tag that each item carries.
    ''' </summary>
    Private SourceMap As ccGMAPControl = Nothing
    ''' <summary>
    ''' The strip built last. Because it is WithEvents, assigning a new strip in GetSimpleMenu moves
    ''' the Closing, Opened and VisibleChanged handlers to that strip, and AddTemporaryLabel reads
    ''' the click position from its Tag.
    ''' </summary>
    Private WithEvents Strip As ContextMenuStrip
    ''' <summary>
    ''' True when the map had a selected label at the last RefreshMenus call. It gates EditLabel and
    ''' the enabled state of the label-specific items.
    ''' </summary>
    Private HaveMarker As Boolean = False
    ''' <summary>
    ''' True only when HaveMarker is true and that label is temporary. It decides whether the
    ''' overlap item or the delete item is enabled.
    ''' </summary>
    Private IsTempMarker As Boolean = False
    Private MustNotHaveMarker As String() = {}
    ''' <summary>
    ''' Created on the first polygon edit and reused after that. Each use loads a newly built
    ''' DrawStyle into it.
    ''' </summary>
    Private BrushEditor As CC1.Editors.DrawStyleEditor = Nothing
    ''' <summary>
    ''' Created on the first label edit and reused after that. Its LabelChanged event writes the
    ''' edited label back into the selected label's group.
    ''' </summary>
    Private WithEvents LabelEditor As MapLabelEditor = Nothing

    Public Sub New(ByVal Map As ccGMAPControl)
        SourceMap = Map
        Strip = New ContextMenuStrip()
        ' HitTest is switched on here and again after each build in AddMenuItems. Within this
        ' class, only HandleHitTest can give it another value.
        SourceMap.HitTest = True
        Strip.Text = "Befehle gegen eine Karte"
    End Sub


    ''' <summary>
    ''' Each call discards the previous strip and builds a new one, so items and handlers are never
    ''' added twice to the same strip. Callers assign the returned strip to the map's
    ''' ContextMenuStrip.
    ''' </summary>
    Public Function GetSimpleMenu() As ContextMenuStrip
        Strip = New ContextMenuStrip()
        CreateStandardStrip(False)
        Return Strip
    End Function

    ''' <summary>
    ''' Returns exactly what GetSimpleMenu returns, so both menu forms come out identical.
    ''' </summary>
    Public Function GetSimpleMenuAsSubMenu() As ContextMenuStrip
        Return GetSimpleMenu()
    End Function
    ''' <summary>
    ''' Puts the full set of item groups under one "Standardbefehle" item, so the map commands can
    ''' sit as a single entry inside another menu.
    ''' </summary>
    Private Function CreateStandardSubMenuItem() As ToolStripMenuItem
        Dim subitem As New ToolStripMenuItem()
        With subitem
            With subitem.DropDownItems
                subitem.Text = "Standardbefehle"
                subitem.ToolTipText = "Nützliche Befehle gegen eine Karte"
                Call AddMenuItems(subitem.DropDownItems, True)
            End With
        End With
        Return subitem
    End Function

    ''' <summary>
    ''' Returns a single item, which saves the map image through CreateImage.
    ''' </summary>
    Private Function GetMenuExport() As ToolStripItem()
        Dim Item As List(Of ToolStripItem) = New List(Of ToolStripItem)
        Dim MenuStrip As ToolStripMenuItem = Nothing
        With Item

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Text = "Karte als Bild speichern"
                .ToolTipText = "die Karte als PNG Bild speichern"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf CreateImage
        End With
        Return Item.ToArray
    End Function


    ''' <summary>
    ''' Returns a single item, which copies the whole map image through CopyMapToClipboard.
    ''' </summary>
    Private Function GetMenuItemsCopy() As ToolStripItem()
        Dim Item As List(Of ToolStripItem) = New List(Of ToolStripItem)
        Dim MenuStrip As ToolStripMenuItem = Nothing
        With Item

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Text = "gesamte Karte kopieren"
                .ToolTipText = "die gesamte Karte in die Zwischenablage kopieren"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf CopyMapToClipboard

        End With
        Return Item.ToArray
    End Function
    ''' <summary>
    ''' The three hide items share the HideAllMarkers handler, which tells them apart by Name, so
    ''' renaming one makes its click do nothing. The names EditLabel, noOverlap, AddLabel,
    ''' DeleteLabel, HideCurrentMarker and HideCurrentMarkerGroup are also the keys RefreshStatus
    ''' uses to enable or disable items.
    ''' </summary>
    Private Function GetMenuItemsMarker() As ToolStripItem()
        Dim Item As List(Of ToolStripItem) = New List(Of ToolStripItem)
        Dim MenuStrip As ToolStripMenuItem = Nothing


        With Item

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "HideAllMarkers"
                ' Every icon in this menu is drawn from a font glyph at size 16, in the same blue.
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Eye_Slash,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "alle Marker und Label ausblenden"
                .ToolTipText = "Blendet alle Marker und Label in allen Ebenen aus"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf HideAllMarkers
            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "HideCurrentMarker"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Eye_Slash,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "Marker und Label ausblenden"
                .ToolTipText = "Blendet den gewählten Marker und das Label aus"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf HideAllMarkers

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "HideCurrentMarkerGroup"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Eye_Slash,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "Marker und Label der Gruppe ausblenden"
                .ToolTipText = "Blendet alle Marker und Label der Gruppe aus, zu der der gewählten Marker gehört"


                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf HideAllMarkers

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "ShowAllMarkers"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Eye,
                                                             "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "alle Marker und Label einblenden"
                .ToolTipText = "Blendet alle Marker und Label in allen Ebenen ein"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf ShowAllMarkers

            .Add(New ToolStripSeparator)

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "noOverlap"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Unlink,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "Überschneidungen vermeiden"
                .ToolTipText = "Die Ausrichtung der Markerformen ohne Überschneidung ändern"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf noOverlap
            .Add(New ToolStripSeparator)

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "MarkerAssignToGroup"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Magic,
                                                             "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "Format auf Gruppe übertragen"
                .ToolTipText = "Schrift, Hintergrund, Ausrichtung und das Symbol Marker wird auf alle der selben Gruppe übertragen"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf MarkerAssignToGroup


            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "MarkerAssignToAll"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Magic,
                                                             "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "Format auf alle übertragen"
                .ToolTipText = "Schrift, Hintergrund, Ausrichtung und das Symbol wird auf alle Marker übertragen"

                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf MarkerAssignToAll
            .Add(New ToolStripSeparator)
            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "EditLabel"
                .Text = "Label editieren"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf EditLabel
            .Add(New ToolStripSeparator)


            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                ' RefreshStatus enables AddLabel only when no label is selected, and DeleteLabel
                ' only when a temporary label is selected.
                .Name = "AddLabel"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Plus_Circle,
                                                             "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "temporäres Label hinzufügen"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf AddTemporaryLabel
            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "DeleteLabel"
                .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Minus_Square,
                                                             "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
                .Text = "temporäres Label löschen"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf DeleteTemporaryLabel

        End With
        Return Item.ToArray
    End Function

    ''' <summary>
    ''' Both items go through RoutesVisiblity over every overlay. Routes have no per-route or
    ''' per-group variant.
    ''' </summary>
    Private Function GetMenuItemsRoutes() As ToolStripItem()
        Dim Item As List(Of ToolStripItem) = New List(Of ToolStripItem)
        Dim MenuStrip As ToolStripMenuItem = Nothing
        With Item

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "HideAllRoutes"
                .Text = "alle Linien ausblenden"
                .ToolTipText = "Blendet alle Linien in allen Ebenen aus"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf HideAllRoutes

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "ShowAllRoutes"
                .Text = "alle Linien einblenden"
                .ToolTipText = "Blendet alle Linien in allen Ebenen ein"

                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf ShowAllRoutes
        End With
        Return Item.ToArray
    End Function


    ''' <summary>
    ''' Only the first item here has a Name, and RefreshStatus matches none of these names. The
    ''' polygon items therefore stay enabled whatever is selected, including the edit item, which
    ''' only clears selections when no polygon is selected.
    ''' </summary>
    Private Function GetMenuItemsPolygons() As ToolStripItem()
        Dim Item As List(Of ToolStripItem) = New List(Of ToolStripItem)
        Dim MenuStrip As ToolStripMenuItem = Nothing
        With Item

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Name = "ShowAllPolygons"
                .Text = "alle Flächen ausblenden"
                .ToolTipText = "Blendet alle Flächen in allen Ebenen aus"
                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf HideAllPolygons

            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Text = "alle Flächen einblenden"
                .ToolTipText = "Blendet alle Flächen in allen Ebenen ein"

                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf ShowAllPolygons
            MenuStrip = New ToolStripMenuItem()
            With MenuStrip
                .Text = "Flächendarstellung bearbeiten (aktuelle Fläche)"
                .ToolTipText = "Änderung der Farben, Schraffur und Umrandung der Fläche "


                .Tag = SourceMap
            End With
            .Add(MenuStrip)
            AddHandler MenuStrip.Click, AddressOf EditPolygonArea
            .Add(New ToolStripSeparator)

        End With
        Return Item.ToArray
    End Function

    ''' <summary>
    ''' Adds five groups in a fixed order: markers and labels, lines, polygons, clipboard, then
    ''' export. Each group's parent item gets an icon and tooltip, and the group's own items come
    ''' from the matching GetMenu function.
    ''' </summary>
    Private Sub AddMenuItems(ByVal c As ToolStripItemCollection, ByVal AsSubMenu As Boolean)
        Dim MenuStrip As ToolStripMenuItem = Nothing
        ' The parameter is set to True on entry. Each group therefore becomes one parent item
        ' whose drop-down holds the group's items, and the branches that would list items flat
        ' with separators are not taken.
        AsSubMenu = True
        MenuStrip = New ToolStripMenuItem()
        With MenuStrip
            .Name = "Marker"
            .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Flag_O,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
            .AutoToolTip = True
            .Text = "Marker && Label"
            .ToolTipText = "Ein- und Ausblenden von Markern bzw. Markern, Formatieren von Label"


            .Tag = SourceMap
        End With
        If AsSubMenu Then
            MenuStrip.DropDownItems.AddRange(GetMenuItemsMarker)
            c.Add(MenuStrip)

        Else
            c.AddRange(GetMenuItemsMarker)
            c.Add(New ToolStripSeparator)

        End If
        MenuStrip = New ToolStripMenuItem()
        With MenuStrip
            .Name = "Routes"
            .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(165,
                                                              "Pointers", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
            .AutoToolTip = True
            .Text = "Linien"
            .ToolTipText = "Ein- und Ausblenden von Linien"

            .Tag = SourceMap
        End With
        If AsSubMenu Then
            MenuStrip.DropDownItems.AddRange(GetMenuItemsRoutes)
            c.Add(MenuStrip)

        Else
            c.AddRange(GetMenuItemsRoutes)
            c.Add(New ToolStripSeparator)

        End If

        MenuStrip = New ToolStripMenuItem()
        With MenuStrip
            .Name = "Polygons"
            .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(108,
                                                              "Mountain", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
            .AutoToolTip = True
            .Text = "Flächen"
            .ToolTipText = "Ein- und Ausblenden von Flächen"

            .Tag = SourceMap
        End With
        If AsSubMenu Then
            MenuStrip.DropDownItems.AddRange(GetMenuItemsPolygons)
            c.Add(MenuStrip)

        Else
            c.AddRange(GetMenuItemsPolygons)

        End If
        ' This separator is added in both modes. It sits between the three visibility groups and
        ' the clipboard and export groups.
        c.Add(New ToolStripSeparator)

        MenuStrip = New ToolStripMenuItem()
        With MenuStrip
            .Name = "Clipboard"
            .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.Clipboard,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
            .Text = "In die Zwischenablage kopieren"
            .ToolTipText = "Kopieren von Bereichen oder der gesamten Tabelle in die Zwischenablage"


            .Tag = SourceMap
        End With
        If AsSubMenu Then
            MenuStrip.DropDownItems.AddRange(GetMenuItemsCopy)
            c.Add(MenuStrip)

        Else
            c.AddRange(GetMenuItemsCopy)
            c.Add(New ToolStripSeparator)
        End If


        MenuStrip = New ToolStripMenuItem()
        With MenuStrip
            .Text = "Exportieren"
            .Image = Drawing.DrawLabel.DrawLabelSymbol.GetImage(CC1.Symbols.FontAwesomeCodes.External_Link,
                                                              "FontAwesome", FontStyle.Regular, 16, Color.FromArgb(46, 64, 144))
            .ToolTipText = "Karte exportieren"

            .Tag = SourceMap
        End With
        If AsSubMenu Then
            MenuStrip.DropDownItems.AddRange(GetMenuExport)
            c.Add(MenuStrip)
        Else
            c.AddRange(GetMenuExport)

        End If
        ' HitTest is set again after building, so every strip built later through GetSimpleMenu
        ' also leaves it on.
        Me.SourceMap.HitTest = True
    End Sub
    ''' <summary>
    ''' Appends to whatever the Strip field currently holds, so it relies on GetSimpleMenu having
    ''' just created an empty strip. Called twice on the same strip, it would add every group a
    ''' second time.
    ''' </summary>
    Private Sub CreateStandardStrip(ByVal AsSubMenü As Boolean)

        Dim Strip As ToolStripItemCollection = Me.Strip.Items
        Call AddMenuItems(Strip, AsSubMenü)


    End Sub

    ''' <summary>
    ''' Asks for a file name, starting on the desktop and offering only .png. An existing file is
    ''' written only after a Yes to the overwrite question, which defaults to No. A new name is
    ''' written directly, and Cancel in the save dialog writes nothing.
    ''' </summary>
    Private Sub CreateImage(sender As Object, e As EventArgs)
        Dim Success As Boolean = False
        Using saveMap As SaveFileDialog = New SaveFileDialog()
        With saveMap
            Dim strStartupPath As String = ""
            strStartupPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .InitialDirectory = strStartupPath
            .Title = "Speichern der Karte"
            .Filter = "Bild Datei (*.png)|*.png"
            Select Case .ShowDialog()
                Case DialogResult.Cancel

                Case DialogResult.OK
                    If IO.File.Exists(.FileName) Then
                        Select Case MsgBox("Die Datei ist bereits vorhanden. Möchten Sie die Datei überschreiben",
                                       MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo)
                            Case MsgBoxResult.Cancel
                                Success = False
                            Case MsgBoxResult.Yes
                                Success = True
                        End Select
                    Else
                        Success = True
                    End If
                    If Success Then
                        ' The map image is copied into a new Bitmap, and the copy is what gets
                        ' saved. Both are disposed when the Using block ends, also if Save throws.
                        Using mapImage As Image = Me.SourceMap.ToImage, newImage As New Bitmap(mapImage)
                            newImage.Save(.FileName)
                        End Using
                    End If

            End Select
        End With
        End Using
    End Sub


    ''' <summary>
    ''' Shows every marker in every overlay and every label in every group. There is no show
    ''' counterpart for only the current marker or only its group.
    ''' </summary>
    Private Sub ShowAllMarkers(ByVal sender As Object,
                             ByVal e As System.EventArgs)
        MarkerVisiblity(Me.SourceMap, True)

    End Sub
    ''' <summary>
    ''' Dispatches on the clicked item's Name to one of three scopes, and any other name does
    ''' nothing. Example: the item named HideCurrentMarkerGroup calls MarkerVisiblity with
    ''' OnlyCurrentMarker False and OnlyCurrentMarkerGroup True.
    ''' </summary>
    Private Sub HideAllMarkers(ByVal sender As Object,
                              ByVal e As System.EventArgs)
        Select Case DirectCast(sender, ToolStripMenuItem).Name
            Case "HideAllMarkers"
                MarkerVisiblity(Me.SourceMap, False)
            Case "HideCurrentMarker"
                MarkerVisiblity(Me.SourceMap, False, True)
            Case "HideCurrentMarkerGroup"
                MarkerVisiblity(Me.SourceMap, False, False, True)
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Applies Visible to markers through IsVisible and to labels through Visible, which are kept
    ''' apart: markers live in the overlays' Markers collections and labels in the LabelBook of
    ''' Labeling. OnlyCurrentMarker takes precedence over OnlyCurrentMarkerGroup. The group scope
    ''' reads SelectedLabel without a null check, so it needs a selected label, and RefreshStatus
    ''' disables that item when none is selected.
    ''' </summary>
    Private Sub MarkerVisiblity(ByVal Map As ccGMAPControl, ByVal Visible As Boolean,
                                Optional ByVal OnlyCurrentMarker As Boolean = False,
                                Optional ByVal OnlyCurrentMarkerGroup As Boolean = False)

        'Visiblity from Markers


        Dim SameGroup As Boolean = True


        With Map
            If OnlyCurrentMarker Then
                ' Either one may be Nothing, and each is changed only when present. No other
                ' marker or label is touched in this scope.
                If Me.SourceMap.SelectedMarker IsNot Nothing Then Me.SourceMap.SelectedMarker.IsVisible = Visible
                If Me.SourceMap.SelectedLabel IsNot Nothing Then Me.SourceMap.SelectedLabel.Visible = Visible
            Else
                ' Markers are changed in every overlay here, or only in the overlay of the selected
                ' label's group ("#" and the group name, as MapLabeling.Paint names it). The labels
                ' below are filtered by group.
                For Each Overlay In Map.Overlays
                    If Not OnlyCurrentMarkerGroup OrElse Overlay.Id = "#" & Me.SourceMap.SelectedLabel.ParentMapLabels.Overlayname Then
                        For Each Marker In Overlay.Markers
                            Marker.IsVisible = Visible
                        Next
                    End If
                Next

                ' When Labeling is Nothing, only markers change. SameGroup starts True and is
                ' reassigned only in group mode, so without the group scope every key in LabelBook
                ' is changed. Example: with groups "A" and "B" and a selected label in "B", only
                ' the labels of "B" are hidden.
                If Map.Labeling IsNot Nothing Then
                    For Each MapLabels As String In Map.Labeling.LabelBook.Keys
                        If OnlyCurrentMarkerGroup Then
                            If Me.SourceMap.SelectedLabel.ParentMapLabels.Overlayname = MapLabels Then
                                SameGroup = True
                            Else
                                SameGroup = False
                            End If
                        Else
                            'Alle zeigen
                        End If
                        If SameGroup Then
                            Dim Labels As MapLabels = Map.LabelBook(MapLabels)
                            For Each Label In Labels.Labels.Values
                                Label.Visible = Visible
                            Next
                        End If
                    Next
                End If
            End If
        End With

        'visibility from label
        Me.SourceMap.ClearAllSelections()

    End Sub
    Private Sub HideAllRoutes(ByVal sender As Object,
                            ByVal e As System.EventArgs)
        With Me.SourceMap
            Call RoutesVisiblity(Me.SourceMap, False)

        End With
    End Sub

    Private Sub ShowAllRoutes(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Call RoutesVisiblity(Me.SourceMap, True)

        End With

    End Sub

    ''' <summary>
    ''' Sets IsVisible on every route of every overlay. It then clears selections, as the marker and
    ''' polygon variants do.
    ''' </summary>
    Private Sub RoutesVisiblity(ByVal Map As ccGMAPControl,
                                ByVal Visible As Boolean)

        With Map
            'Visiblity from Route
            For Each Overlay In Map.Overlays
                For Each Route In Overlay.Routes
                    Route.IsVisible = Visible

                Next
            Next
        End With
        Me.SourceMap.ClearAllSelections()

    End Sub
    Private Sub HideAllPolygons(ByVal sender As Object,
                            ByVal e As System.EventArgs)
        With Me.SourceMap
            Call PolygonsVisiblity(Me.SourceMap, False)

        End With
    End Sub

    Private Sub ShowAllPolygons(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Call PolygonsVisiblity(Me.SourceMap, True)

        End With

    End Sub

    ''' <summary>
    ''' Sets IsVisible on every polygon of every overlay, then clears selections.
    ''' </summary>
    Private Sub PolygonsVisiblity(ByVal Map As ccGMAPControl,
                                ByVal Visible As Boolean)

        With Map
            'Visiblity from Polygon
            For Each Overlay In Map.Overlays
                For Each Polygon In Overlay.Polygons
                    Polygon.IsVisible = Visible

                Next
            Next
        End With
        Me.SourceMap.ClearAllSelections()

    End Sub

    ''' <summary>
    ''' Copies the selected label's style to the labels of that label's own group.
    ''' </summary>
    Private Sub MarkerAssignToGroup(ByVal sender As Object,
                           ByVal e As System.EventArgs)
        With Me.SourceMap
            Call MarkerAssigning(Me.SourceMap, True)
        End With

    End Sub
    ''' <summary>
    ''' Copies the selected label's style to AllLabels of the map's labeling, across every group.
    ''' </summary>
    Private Sub MarkerAssignToAll(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Call MarkerAssigning(Me.SourceMap, False)

        End With

    End Sub
    ''' <summary>
    ''' With no selected label, this only clears selections. Otherwise it copies the box, text,
    ''' shift and symbol settings of the selected label's style, field by field, onto each target
    ''' label. The label text itself is not among the copied fields.
    ''' </summary>
    Private Sub MarkerAssigning(ByVal Map As ccGMAPControl, ByVal ToGroupOnly As Boolean)
        Dim Labels As MapLabels = Nothing

        If Map.SelectedLabel IsNot Nothing Then
            With Map


                If ToGroupOnly Then
                    Labels = Map.SelectedLabel.ParentMapLabels

                Else
                    Labels = Map.Labeling.AllLabels

                End If
                For Each Label In Labels.Labels.Values
                    With Label
                        ' Read inside the loop, so each target gets the values the selected label
                        ' holds at that moment.
                        Dim LabelStyle = Map.SelectedLabel.Style
                        .Style.Box.FillBrush = LabelStyle.Box.FillBrush
                        .Style.Box.OutlinePen = LabelStyle.Box.OutlinePen
                        .Style.Box.Adjustment = LabelStyle.Box.Adjustment
                        .Style.Box.FrameRadius = LabelStyle.Box.FrameRadius
                        .Style.Label.Font = LabelStyle.Label.Font
                        .Style.Label.FillBrush = LabelStyle.Label.FillBrush
                        .Style.Label.AlignVertical = LabelStyle.Label.AlignVertical
                        .Style.Label.AlignHorizontal = LabelStyle.Label.AlignHorizontal
                        .Style.Box.Shape = LabelStyle.Box.Shape
                        .Style.Box.Outline = LabelStyle.Box.Outline
                        .Style.Box.Fill = LabelStyle.Box.Fill
                        .Style.Shift = LabelStyle.Shift
                        .Style.Symbol.VectorShape = LabelStyle.Symbol.VectorShape
                        .Style.Symbol.Fontname = LabelStyle.Symbol.Fontname
                        .Style.Symbol.Fontstyle = LabelStyle.Symbol.Fontstyle
                        .Style.Symbol.SymbolText = LabelStyle.Symbol.SymbolText
                        .Style.Symbol.Size = LabelStyle.Symbol.Size
                        .Style.Symbol.FillBrush = LabelStyle.Symbol.FillBrush
                        .Style.Symbol.OutlinePen = LabelStyle.Symbol.OutlinePen
                        .Style.Symbol.OutlinePen.DashStyle = LabelStyle.Symbol.OutlinePen.DashStyle
                        .Style.Symbol.RotationAngle = LabelStyle.Symbol.RotationAngle
                        .Style.Symbol.Outline = LabelStyle.Symbol.Outline
                        .Style.Symbol.Fill = LabelStyle.Symbol.Fill
                        .Style.Symbol.Shift = LabelStyle.Symbol.Shift

                        ' Each target's stored symbol path is cleared after its symbol settings
                        ' have been replaced.
                        .Rendering.SymbolPath = Nothing
                    End With

                Next
            End With
        End If
        Me.SourceMap.ClearAllSelections()

    End Sub
    ''' <summary>
    ''' Acts only when a label is selected. A three-option task dialog asks whether overlap control
    ''' is off, limited to the selected label's group, or across all groups, and the answer is
    ''' written to the NoOverlap flags of the group and of the map's labeling. Cancelling leaves
    ''' both flags as they were, and selections are cleared in every case.
    ''' </summary>
    Private Sub noOverlap(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Dim Options As C1RadioButton = Nothing

            If Me.SourceMap.SelectedLabel IsNot Nothing Then

                Dim MSG As New ccMSGBox

                With MSG
                    .AllowCancel = True
                    .WindowTitle = "Überschneidung"
                    .MainInstruction = "Wählen Sie, ob die in der Markergruppe die Markerformen so ausgerichtet werden sollen, dass sie sich nicht überschneiden"

                    .Content = "Auswahl"

                    Options = New C1RadioButton
                    With Options
                        .Name = "no"
                        .Text = "keine automatische Kontrolle"
                        .Enabled = True

                    End With
                    .RadioButtons.Add(Options)

                    Options = New C1RadioButton
                    With Options

                        .Name = "G"
                        .Text = "in der Gruppe der aktuellen Markers Überschneidungen verhindern"
                        .Enabled = True
                    End With
                    .RadioButtons.Add(Options)


                    Options = New C1RadioButton
                    With Options

                        .Name = "A"
                        .Text = "gruppenübergreifend Überschneidungen verhindern"
                        .Enabled = True
                    End With
                    .RadioButtons.Add(Options)
                    ' Preselects the option matching the current flags. Global and group both set
                    ' gives index 2 ("A"), only the group set gives 1 ("G"), and neither set gives
                    ' 0 ("no"). With only the global flag set, no default is chosen.
                    If Me.SourceMap.Labeling.NoOverlap Then
                        If Me.SourceMap.SelectedLabel.ParentMapLabels.NoOverlap Then
                            .SetDefaultRadioIndex(2)
                        End If
                    Else
                        If Me.SourceMap.SelectedLabel.ParentMapLabels.NoOverlap Then
                            .SetDefaultRadioIndex(1)
                        Else
                            .SetDefaultRadioIndex(0)
                        End If
                    End If
                    If .Show() = TaskDialogResult.OK Then
                        ' "no" clears both flags. "G" sets the group flag and clears the global one.
                        ' "A" sets only the global one, so a group flag that is already set stays set.
                        Select Case .SelectedRadioButton.Name

                            Case "no"
                                Me.SourceMap.SelectedLabel.ParentMapLabels.NoOverlap = False
                                Me.SourceMap.Labeling.NoOverlap = False

                            Case "G"
                                Me.SourceMap.SelectedLabel.ParentMapLabels.NoOverlap = True
                                Me.SourceMap.Labeling.NoOverlap = False
                            Case "A"
                                Me.SourceMap.Labeling.NoOverlap = True
                            Case Else

                        End Select
                    End If
                End With
            End If
            Me.SourceMap.ClearAllSelections()

        End With

    End Sub
    ''' <summary>
    ''' Converts the selected polygon's Fill brush and Stroke pen into a DrawStyle, lets the user
    ''' edit it in the shared DrawStyleEditor, and turns the result back into a new brush and pen on
    ''' the polygon. With no selected polygon, it only clears selections.
    ''' </summary>
    Private Sub EditPolygonArea(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Dim BrushStyle As DrawStyle



            If Me.SourceMap.SelectedPolygon IsNot Nothing Then
                'Zuerst haben wir eine Linienform LineAttribute
                'Zusammengesetzt aus Width As DrawingLineWidth, Color As Color, DashStyle As DashSytle
                'sowie die daraus ableitbare Pen-Eigenschaft
                'Die Fläche über AreaAttribut bestehend aus Color, BackColor, HatchStyle, HatchTexture, sowie die Eigenschaft
                'VectorShape = x, die eine Area über eine Vektorgrafik darstellt
                'BrushStyle
                '==========

                BrushStyle = New DrawStyle
                Dim BackColor As Color = Color.Transparent
                BrushStyle.AreaAttribute = New AreaAttribute
                ' A hatch brush supplies both colors. For any other brush, a Pen made from it
                ' supplies a single color, which goes into both BackColor and ForeColor.
                If TypeOf (Me.SourceMap.SelectedPolygon.Fill) Is System.Drawing.Drawing2D.HatchBrush Then
                    Dim Brush As Drawing2D.HatchBrush = Me.SourceMap.SelectedPolygon.Fill
                    BrushStyle.AreaAttribute.BackColor = Brush.BackgroundColor
                    BrushStyle.AreaAttribute.ForeColor = Brush.ForegroundColor
                Else
                    Dim Brush As Pen = New Pen(Me.SourceMap.SelectedPolygon.Fill)
                    BrushStyle.AreaAttribute.BackColor = Brush.Color
                    BrushStyle.AreaAttribute.ForeColor = Brush.Color
                End If

                BrushStyle.LineAttribute = New LineAttribute
                ' Maps the stroke width onto a DrawingLineWidth member by comparing the number in
                ' each member's name with Stroke.Width, and the first match wins. With no match,
                ' Width stays as the new LineAttribute set it; for example, a stroke width of 2.5
                ' matches no integer.
                Dim DllWidth As IReadOnlyDictionary(Of String, Integer) =
                                   EnumWrapper.GetNameValueDictionary(GetType(DrawingLineWidth), False)
                For Each Item In DllWidth.Keys
                    Dim WidthInt As Integer =
                        EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), DllWidth(Item))
                    If WidthInt = Me.SourceMap.SelectedPolygon.Stroke.Width Then
                        BrushStyle.LineAttribute.Width = DllWidth(Item)
                        Exit For
                    End If
                Next

                ' The stroke's DashStyle is not carried into the style. The pen built afterwards
                ' takes whatever DashStyle the editor returns.
                BrushStyle.LineAttribute.Color = Me.SourceMap.SelectedPolygon.Stroke.Color
                BrushStyle.TextAttribute = New TextAttribute

                ' ShowExample and ShowText are set only when the editor is created, and the reused
                ' editor keeps them.
                If BrushEditor Is Nothing Then
                    BrushEditor = New CC1.Editors.DrawStyleEditor(BrushStyle, "", False)
                    BrushEditor.ShowExample = False
                    BrushEditor.ShowText = False

                End If
                BrushEditor.EditNewDrawstyle(BrushStyle)
                ' The editor is opened without its ribbon, so it has no OK or Cancel button and
                ' ShowDialog never returns OK: closing it is how the user takes the edits.
                BrushEditor.ShowDialog()

                ' The edited style is read back from the editor, whichever way the dialog was
                ' closed.
                BrushStyle = BrushEditor.DrawStyle

                ' HatchStyle is used as a Boolean here. Any non-zero value makes a HatchBrush with
                ' ForeColor over BackColor, and zero makes a solid brush in ForeColor.
                If BrushStyle.AreaAttribute.HatchStyle Then
                    Me.SourceMap.SelectedPolygon.Fill =
                        New System.Drawing.Drawing2D.HatchBrush(BrushStyle.AreaAttribute.HatchStyle,
                                                                BrushStyle.AreaAttribute.ForeColor,
                                                                BrushStyle.AreaAttribute.BackColor)
                Else
                    Me.SourceMap.SelectedPolygon.Fill =
                        New System.Drawing.SolidBrush(BrushStyle.AreaAttribute.ForeColor)
                End If
                ' The pen width is recovered the same way, as the number in the chosen member's
                ' name.
                Dim Width As Integer =
                   EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), BrushStyle.LineAttribute.Width)

                Dim Pen As Pen = New Pen(BrushStyle.LineAttribute.Color, Width)
                Pen.DashStyle = BrushStyle.LineAttribute.DashStyle
                Me.SourceMap.SelectedPolygon.Stroke = Pen
            End If



            Me.SourceMap.ClearAllSelections()

        End With

    End Sub
    ''' <summary>
    ''' Replaces the clipboard contents with the current map image. Unlike most handlers, it leaves
    ''' selections as they are.
    ''' </summary>
    Private Sub CopyMapToClipboard(ByVal sender As Object,
                              ByVal e As System.EventArgs)

        Dim Picture As Image

        With Me.SourceMap

            Picture = .ToImage()
            Clipboard.Clear()
            Clipboard.SetImage(Picture)

        End With
    End Sub


    ''' <summary>
    ''' Replaces the map's context menu with a newly built strip and shows it where the old one was.
    ''' ExpandMenu does the same, and since GetSimpleMenuAsSubMenu returns GetSimpleMenu, both
    ''' produce the same menu.
    ''' </summary>
    Private Sub CollapseMenu(ByVal sender As Object,
                             ByVal e As System.EventArgs)
        With Me.SourceMap
            Dim pos As Point = .ContextMenuStrip.Location
            .ContextMenuStrip = GetSimpleMenuAsSubMenu()
            .ContextMenuStrip.Show(pos)
        End With
    End Sub
    Private Sub ExpandMenu(ByVal sender As Object,
                          ByVal e As System.EventArgs)
        With Me.SourceMap
            Dim pos As Point = .ContextMenuStrip.Location
            .ContextMenuStrip = GetSimpleMenu()
            .ContextMenuStrip.Show(pos)
        End With
    End Sub

    Private Sub HandleHitTest(ByVal Mode As Boolean)
        Me.SourceMap.HitTest = Mode
    End Sub
    ''' <summary>
    ''' Acts only if HaveMarker was true at the last RefreshMenus call. The editor works on the
    ''' selected label. On OK the result is stored back in the label's group under its LabelName and
    ''' selections are cleared, while LabelChanged writes the label back the same way whenever the
    ''' editor raises it.
    ''' </summary>
    Private Sub EditLabel(ByVal sender As Object,
                           ByVal e As System.EventArgs)


        If Me.HaveMarker Then
            If Me.LabelEditor Is Nothing Then
                Me.LabelEditor = New MapLabelEditor(False)
            End If
            Me.LabelEditor.Label = Me.SourceMap.SelectedLabel
            If Me.LabelEditor.ShowDialog() = DialogResult.OK Then
                Me.SourceMap.SelectedLabel.ParentMapLabels.Labels(Me.SourceMap.SelectedLabel.LabelName) = LabelEditor.Label
                Me.SourceMap.ClearAllSelections()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Places a new label in the "#Temp" group at the position held in the strip's Tag, which has
    ''' to be a PointLatLng. AddNewLabel takes longitude before latitude. The label is flagged
    ''' temporary, so a later RefreshMenus enables DeleteLabel for it.
    ''' </summary>
    Private Sub AddTemporaryLabel(ByVal sender As Object,
                                  ByVal e As System.EventArgs)

        Dim LatLng As PointLatLng = Me.Strip.Tag
        Dim TempLabel As MapLabel = Me.SourceMap.Labeling.AddNewLabel("#Temp", "", LatLng.Lng, LatLng.Lat,
                                                                      CalculationPointType.unspecified)
        TempLabel.IsTemporary = True


    End Sub

    Private Sub DeleteTemporaryLabel(ByVal sender As Object,
                                     ByVal e As System.EventArgs)

        ' Removes the selected label from its group by LabelName, without a null check. It relies
        ' on RefreshStatus enabling DeleteLabel only when a temporary label is selected.
        Me.SourceMap.SelectedLabel.ParentMapLabels.Labels.Remove(Me.SourceMap.SelectedLabel.LabelName)
        Me.SourceMap.ClearAllSelections()


    End Sub
    ''' <summary>
    ''' Takes the map to use, records whether a label is selected and whether that label is
    ''' temporary, then updates the enabled state of the items in the map's current context menu.
    ''' Call it before the menu opens, because the handlers act on the selection as it stands when
    ''' an item is clicked.
    ''' </summary>
    Public Sub RefreshMenus(ByVal Map As ccGMAPControl)
        SourceMap = Map
        Me.HaveMarker = Not Me.SourceMap.SelectedLabel Is Nothing
        If Me.HaveMarker Then
            Me.IsTempMarker = Me.SourceMap.SelectedLabel.IsTemporary
        Else

            Me.IsTempMarker = False
        End If
        RefreshStatus(SourceMap.ContextMenuStrip.Items)

    End Sub
    ''' <summary>
    ''' Walks the item tree recursively. An item with drop-down items is descended into and is not
    ''' itself enabled or disabled here, while a leaf item is matched by Name. Example with a
    ''' temporary label selected: EditLabel, DeleteLabel and both hide-current items are enabled,
    ''' while noOverlap and AddLabel are disabled; separators and items with other names are left
    ''' alone.
    ''' </summary>
    Public Sub RefreshStatus(ByVal M As ToolStripItemCollection)
        For Each Item As Object In M
            If TypeOf (Item) Is ToolStripMenuItem Then
                Dim ToolStripSub As ToolStripMenuItem = Item
                If ToolStripSub.HasDropDownItems Then
                    RefreshStatus(ToolStripSub.DropDownItems)
                Else

                    Select Case ToolStripSub.Name
                        Case "EditLabel"
                            ToolStripSub.Enabled = Me.HaveMarker
                        Case "noOverlap"
                            ToolStripSub.Enabled = Me.HaveMarker AndAlso Not Me.IsTempMarker
                        Case "DeleteLabel"
                            ToolStripSub.Enabled = Me.HaveMarker AndAlso Me.IsTempMarker
                        Case "AddLabel"
                            ToolStripSub.Enabled = Not Me.HaveMarker
                        Case "HideCurrentMarker"
                            ToolStripSub.Enabled = Me.HaveMarker
                        Case "HideCurrentMarkerGroup"
                            ToolStripSub.Enabled = Me.HaveMarker
                        Case Else

                    End Select

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the map's selections only when the closing has already been cancelled by the time
    ''' this handler runs. The AppFocusChange branch has no effect.
    ''' </summary>
    Private Sub Strip_Closing(ByVal sender As Object,
                                   ByVal e As ToolStripDropDownClosingEventArgs) Handles Strip.Closing

        If e.Cancel Then
            Me.SourceMap.ClearAllSelections()
        End If
        If e.CloseReason = ToolStripDropDownCloseReason.AppFocusChange Then

        End If

    End Sub
    ''' <summary>
    ''' Writes the editor's label into the selected label's group under that label's LabelName, so a
    ''' label has to be selected whenever the event fires.
    ''' </summary>
    Private Sub LabelEditor_LabelChanged() Handles LabelEditor.LabelChanged
        Me.SourceMap.SelectedLabel.ParentMapLabels.Labels(Me.SourceMap.SelectedLabel.LabelName) = LabelEditor.Label

    End Sub


    ''' <summary>
    ''' Writes to the debug output whether a label is selected when the strip opens, and changes
    ''' nothing in the menu.
    ''' </summary>
    Private Sub Strip_Opened(sender As Object,
                                  ByVal e As EventArgs) Handles Strip.Opened
        Diagnostics.Debug.Print((Me.SourceMap.SelectedLabel IsNot Nothing).ToString)

    End Sub

    ''' <summary>
    ''' Writes the same debug output each time the strip's visibility changes.
    ''' </summary>
    Private Sub Strip_VisibleChanged(sender As Object,
                                  ByVal e As EventArgs) Handles Strip.VisibleChanged
        Diagnostics.Debug.Print((Me.SourceMap.SelectedLabel IsNot Nothing).ToString)

    End Sub

End Class
End Namespace
