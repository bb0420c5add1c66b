' Records tooltip texts for a ribbon form's controls, ribbon tabs, groups and items, input-panel
' components and flex-grid columns, and also writes each text onto the element itself. Texts sit
' in one Guid-keyed store filled by AddText, and lazily created dictionaries map each element to
' its Guid, or to a Guid array indexed by grid column. Windows Forms controls instead get their
' own C1SuperTooltip, which holds the text. The GetToolTip overloads read either the recorded text
' or the element's own property, ToolTipsActive switches every tooltip host on or off, and
' CopyToolTipsToClipboard writes everything out as a tab-separated report.
Imports System.Drawing.Drawing2D

Public Class ccTooltipManager
  Implements IToolTip

  ''' <summary>
  ''' Each control maps to its own C1SuperTooltip, and that component holds the text. The text store
  ''' plays no part for controls.
  ''' </summary>
  Private _ToolTipControls As Dictionary(Of Control, C1.Win.C1SuperTooltip.C1SuperTooltip) = Nothing
  Private _ToolTipRibbonItems As Dictionary(Of C1.Win.Ribbon.RibbonItem, Guid) = Nothing
  ''' <summary>
  ''' Each grid maps to an array indexed by column, holding one text Guid per column. Slots never
  ''' assigned keep the default Guid.
  ''' </summary>
  Private _ToolTipFlexGrids As Dictionary(Of C1.Win.C1FlexGrid.C1FlexGrid, Guid()) = Nothing
  Private _ToolTipInputComponents As Dictionary(Of C1.Win.C1InputPanel.InputComponent, Guid) = Nothing
  Private _ToolTipRibbonTabs As Dictionary(Of C1.Win.Ribbon.RibbonTab, Guid) = Nothing
  Private _ToolTipRibbonGroups As Dictionary(Of C1.Win.Ribbon.RibbonGroup, Guid) = Nothing
  ''' <summary>
  ''' Created together with _ToolTipRibbonGroups, so it exists whenever that dictionary does, but it
  ''' gets no entries from the group cloning overload.
  ''' </summary>
  Private _ToolTipRibbonGroupsLauncher As Dictionary(Of C1.Win.Ribbon.RibbonGroup, Guid) = Nothing

  ''' <summary>
  ''' Starts True, and both ToolTipsActive properties share it. A setter only acts when the value
  ''' changes.
  ''' </summary>
  Private _ToolTipsActive As Boolean = True
  ''' <summary>
  ''' When set, every GetToolTip result gets the element name and ": " put in front, even when no
  ''' text was found.
  ''' </summary>
  Private _IncludeControlNameInTipps As Boolean = False

  Private _BaseForm As ccBaseRibbonForm

  ''' <summary>
  ''' Owns every tooltip text. Element dictionaries hold only Guids into this store, so several
  ''' elements can point at one text.
  ''' </summary>
  Private _TextStore As Dictionary(Of Guid, String) = Nothing
  ''' <summary>
  ''' Separate name-to-help map, kept apart from the tooltip texts and not touched by any other
  ''' member.
  ''' </summary>
  Private _HelpOnProperty As Dictionary(Of String, String) = Nothing

  ''' <summary>
  ''' Form must not be Nothing, because its Text is read at once. The store is created here, so
  ''' every later AddText has somewhere to write.
  ''' </summary>
  Public Sub New(Form As ccBaseRibbonForm)
    MyBase.New
    _BaseForm = Form
    _TextStore = New Dictionary(Of Guid, String)
    ' The form title is stored under a Guid that no element dictionary refers to, so only
    ' TextStore can reach it.
    AddText(Form.Text)
  End Sub

  Public Property IncludeControlNameInTipps As Boolean
    Get
      Return _IncludeControlNameInTipps
    End Get
    Set(value As Boolean)
      _IncludeControlNameInTipps = value
    End Set
  End Property

  ''' <summary>
  ''' Hands out the live dictionary, not a copy, so changes made by callers affect what GetToolTip
  ''' returns.
  ''' </summary>
  Public ReadOnly Property TextStore As Dictionary(Of Guid, String)
    Get
      Return _TextStore
    End Get
  End Property

  ''' <summary>
  ''' Every call adds a new entry, even for text already stored, so the store only ever grows.
  ''' </summary>
  Private Function AddText(Text As String) As Guid
    Dim N As Guid = Guid.NewGuid
    _TextStore.Add(N, Text)
    Return N
  End Function

  ''' <summary>
  ''' Any Guid not in the store, including an unset grid slot, gives "" instead of throwing.
  ''' </summary>
  Private Function GetText(G As Guid) As String
    If _TextStore.ContainsKey(G) Then
      Return _TextStore(G)
    Else
      Return ""
    End If
  End Function

  Protected _ToolTip As String = ""
  Public Property ToolTip As String
    Get
      Return _ToolTip
    End Get
    Set(value As String)
      _ToolTip = value
    End Set
  End Property

  Public Property Baseform As ccBaseRibbonForm
    Get
      Return _BaseForm
    End Get
    Set(value As ccBaseRibbonForm)
      _BaseForm = value
    End Set
  End Property

  ''' <summary>
  ''' Only the first call for an item records text. Later calls update RibbonItem.ToolTip but leave
  ''' the stored text alone: after calls with "A" then "B", the manager source gives "A" and the
  ''' Control source gives "B".
  ''' </summary>
  Public Sub SetToolTip(RibbonItem As C1.Win.Ribbon.RibbonItem, ToolTipText As String) Implements IToolTip.SetToolTip
    If RibbonItem IsNot Nothing Then
      If _ToolTipRibbonItems Is Nothing Then _ToolTipRibbonItems = New Dictionary(Of C1.Win.Ribbon.RibbonItem, Guid)
      If Not _ToolTipRibbonItems.Keys.Contains(RibbonItem) Then
        _ToolTipRibbonItems.Add(RibbonItem, AddText(ToolTipText))
      End If
      RibbonItem.ToolTip = ToolTipText
    End If
  End Sub
  ''' <summary>
  ''' The new item reuses the existing item's Guid and so reads the same stored text. Nothing
  ''' happens unless the existing item is registered and the new one is not, and the new item's own
  ''' ToolTip property is not set.
  ''' </summary>
  Public Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonItem, ExistingElement As C1.Win.Ribbon.RibbonItem)
    If _ToolTipRibbonItems IsNot Nothing Then
      If _ToolTipRibbonItems.ContainsKey(ExistingElement) AndAlso Not _ToolTipRibbonItems.ContainsKey(NewElement) Then
        _ToolTipRibbonItems.Add(NewElement, _ToolTipRibbonItems(ExistingElement))
      End If
    End If
  End Sub
  ''' <summary>
  ''' The group and launcher texts are recorded once, on the first call. Both group properties are
  ''' still overwritten on every call.
  ''' </summary>
  Public Sub SetToolTip(RibbonGroup As C1.Win.Ribbon.RibbonGroup, ToolTipText As String, Optional LauncherTooltip As String = "") Implements IToolTip.SetToolTip
    If _ToolTipRibbonGroups Is Nothing Then
      _ToolTipRibbonGroups = New Dictionary(Of C1.Win.Ribbon.RibbonGroup, Guid)
      _ToolTipRibbonGroupsLauncher = New Dictionary(Of C1.Win.Ribbon.RibbonGroup, Guid)
    End If
    If Not _ToolTipRibbonGroups.Keys.Contains(RibbonGroup) Then
      _ToolTipRibbonGroups.Add(RibbonGroup, AddText(ToolTipText))
      _ToolTipRibbonGroupsLauncher.Add(RibbonGroup, AddText(LauncherTooltip))
    End If
    RibbonGroup.GroupToolTip = ToolTipText
    RibbonGroup.LauncherToolTip = LauncherTooltip
  End Sub
  ''' <summary>
  ''' Only the group Guid is shared. The launcher dictionary gets no entry, so GetToolTip with
  ''' Launcher on the new group returns "".
  ''' </summary>
  Public Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonGroup, ExistingElement As C1.Win.Ribbon.RibbonGroup)
    If _ToolTipRibbonGroups IsNot Nothing Then
      If _ToolTipRibbonGroups.ContainsKey(ExistingElement) AndAlso Not _ToolTipRibbonGroups.ContainsKey(NewElement) Then
        _ToolTipRibbonGroups.Add(NewElement, _ToolTipRibbonGroups(ExistingElement))
      End If
    End If
  End Sub
  ''' <summary>
  ''' Same first-call-wins rule as ribbon items: later calls change only RibbonTab.ToolTip.
  ''' </summary>
  Public Sub SetToolTip(RibbonTab As C1.Win.Ribbon.RibbonTab, ToolTipText As String) Implements IToolTip.SetToolTip
    If _ToolTipRibbonTabs Is Nothing Then _ToolTipRibbonTabs = New Dictionary(Of C1.Win.Ribbon.RibbonTab, Guid)
    If Not _ToolTipRibbonTabs.Keys.Contains(RibbonTab) Then
      _ToolTipRibbonTabs.Add(RibbonTab, AddText(ToolTipText))
    End If
    RibbonTab.ToolTip = ToolTipText
  End Sub
  Public Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonTab, ExistingElement As C1.Win.Ribbon.RibbonTab)
    If _ToolTipRibbonTabs IsNot Nothing Then
      If _ToolTipRibbonTabs.ContainsKey(ExistingElement) AndAlso Not _ToolTipRibbonTabs.ContainsKey(NewElement) Then
        _ToolTipRibbonTabs.Add(NewElement, _ToolTipRibbonTabs(ExistingElement))
      End If
    End If
  End Sub

  ''' <summary>
  ''' A Nothing control is ignored. Unlike the other kinds, the text is pushed on every call, so
  ''' GetToolTip always sees the latest value.
  ''' </summary>
  Public Sub SetToolTip(Control As Control, ToolTipText As String) Implements IToolTip.SetToolTip
    If Control IsNot Nothing Then
      If _ToolTipControls Is Nothing Then _ToolTipControls = New Dictionary(Of Control, C1.Win.C1SuperTooltip.C1SuperTooltip)
      If Not _ToolTipControls.Keys.Contains(Control) Then
        Dim NewC As New C1.Win.C1SuperTooltip.C1SuperTooltip
        _ToolTipControls.Add(Control, NewC)
      End If
      _ToolTipControls(Control).SetToolTip(Control, ToolTipText)
    End If
  End Sub

  ''' <summary>
  ''' Both controls end up keyed to the same C1SuperTooltip instance, which also lets ToolTipsActive
  ''' reach it. SetToolTip is not called on that component for the new control.
  ''' </summary>
  Public Sub SetToolTip(NewElement As Control, ExistingElement As Control)
    If _ToolTipControls IsNot Nothing Then
      If _ToolTipControls.ContainsKey(ExistingElement) AndAlso Not _ToolTipControls.ContainsKey(NewElement) Then
        _ToolTipControls.Add(NewElement, _ToolTipControls(ExistingElement))
        _ToolTipControls(NewElement) = _ToolTipControls(ExistingElement)
      End If
    End If
  End Sub

  ''' <summary>
  ''' An item is recorded only if it already belongs to an input panel. ToolTipsActive later reads
  ''' InputPanel from every recorded key. ToolTipText is set either way.
  ''' </summary>
  Public Sub SetToolTip(InputComponent As C1.Win.C1InputPanel.InputComponent, ToolTipText As String) Implements IToolTip.SetToolTip
    If _ToolTipInputComponents Is Nothing Then _ToolTipInputComponents = New Dictionary(Of C1.Win.C1InputPanel.InputComponent, Guid)
    If Not _ToolTipInputComponents.Keys.Contains(InputComponent) Then
      If InputComponent.InputPanel IsNot Nothing Then
        _ToolTipInputComponents.Add(InputComponent, AddText(ToolTipText))
      End If
    End If
    InputComponent.ToolTipText = ToolTipText
  End Sub

  ''' <summary>
  ''' Shares the existing item's Guid and copies the stored text into the new item's own
  ''' ToolTipText.
  ''' </summary>
  Public Sub SetToolTip(NewElement As C1.Win.C1InputPanel.InputComponent, ExistingElement As C1.Win.C1InputPanel.InputComponent)
    If _ToolTipInputComponents IsNot Nothing Then
      If _ToolTipInputComponents.ContainsKey(ExistingElement) AndAlso Not _ToolTipInputComponents.ContainsKey(NewElement) Then
        _ToolTipInputComponents.Add(NewElement, _ToolTipInputComponents(ExistingElement))
        NewElement.ToolTipText = GetText(_ToolTipInputComponents(ExistingElement))
      End If
    End If
  End Sub

  ''' <summary>
  ''' Each call stores a new text for the given column, replacing that slot's Guid. The old text
  ''' stays in the store, no longer referenced. A negative ColumnIndex throws
  ''' IndexOutOfRangeException.
  ''' </summary>
  Public Sub SetToolTip(FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ColumnIndex As Integer, ToolTipText As String) Implements IToolTip.SetToolTip
    If _ToolTipFlexGrids Is Nothing Then _ToolTipFlexGrids = New Dictionary(Of C1.Win.C1FlexGrid.C1FlexGrid, Guid())

    Dim GA As Guid()
    If Not _ToolTipFlexGrids.Keys.Contains(FlexGrid) Then
      _ToolTipFlexGrids.Add(FlexGrid, New Guid() {New Guid()})
    End If
    GA = _ToolTipFlexGrids(FlexGrid)
    ' Example: a new grid starts with length 1. Setting column 3 gives 0 < 3, so the array grows
    ' to 4 slots, keeping slot 0 and leaving slots 1 and 2 at the default Guid.
    If GA.Length - 1 < ColumnIndex Then
      ReDim Preserve GA(ColumnIndex)
    End If
    GA(ColumnIndex) = AddText(ToolTipText)
    ' ReDim Preserve builds a new array, so it has to be written back. Otherwise the dictionary
    ' would keep the shorter array.
    _ToolTipFlexGrids(FlexGrid) = GA
  End Sub

  ''' <summary>
  ''' Always throws, because column tooltips cannot be shared between grids. Each grid instance must
  ''' be set up with its own SetToolTip calls.
  ''' </summary>
  Public Sub SetToolTip(NewElement As C1.Win.C1FlexGrid.C1FlexGrid, ExistingElement As C1.Win.C1FlexGrid.C1FlexGrid)
    Throw New Exception("Das Clonen von Tooltips für ein Flexgrid ist nicht möglich. Die Tooltips müssen dem Flexgrid jeweils für jede Instanz hinzugefügt werden.")
  End Sub

  ''' <summary>
  ''' Returns one entry per array slot, with "" for unset columns. Returns Nothing for a grid that
  ''' was never registered.
  ''' </summary>
  Public Function GetToolTipOfFlexGrid(Grid As C1.Win.C1FlexGrid.C1FlexGrid) As String()
    If _ToolTipFlexGrids IsNot Nothing AndAlso _ToolTipFlexGrids.ContainsKey(Grid) Then
      Dim GA = _ToolTipFlexGrids(Grid)
      Dim R(GA.Length - 1) As String
      Dim i As Integer
      For i = 0 To GA.Length - 1
        R(i) = GetText(GA(i))
      Next
      Return R
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Switches every per-control C1SuperTooltip, the passed ribbon's settings and the panel of every
  ''' recorded input component. A panel with several recorded items is set once per item.
  ''' </summary>
  Public Property ToolTipsActive(Ribbon As C1.Win.Ribbon.C1Ribbon) As Boolean
    Get
      Return _ToolTipsActive
    End Get
    Set(value As Boolean)
      If value <> _ToolTipsActive Then
        _ToolTipsActive = value
        If _ToolTipControls IsNot Nothing Then
          If _ToolTipControls.Count > 0 Then
            For Each C1T As C1.Win.C1SuperTooltip.C1SuperTooltip In _ToolTipControls.Values
              C1T.Active = _ToolTipsActive
            Next
          End If
        End If
        If Ribbon IsNot Nothing Then
          Ribbon.ToolTipSettings.Active = _ToolTipsActive
        End If
        If _ToolTipInputComponents IsNot Nothing Then
          If _ToolTipInputComponents.Count > 0 Then
            For Each C1T As C1.Win.C1InputPanel.InputComponent In _ToolTipInputComponents.Keys
              C1T.InputPanel.ToolTipSettings.Active = _ToolTipsActive
            Next
          End If
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Baseform must be set, since its Text and Name start the report. Section headings are always
  ''' written, even for empty sections, and each data row is Name, display text and tooltip,
  ''' separated by tabs.
  ''' </summary>
  Public Sub CopyToolTipsToClipboard(Header As String, mainTooltip As String)
    Dim Line As String = vbNewLine & vbNewLine
    Dim Text As String = Header & Line

    Text = Text & "Titel der Form/ des Dialogs: " & Baseform.Text & vbNewLine
    Text = Text & "Name der Form: " & Baseform.Name & vbTab & mainTooltip & vbNewLine

    Text = Text & "Windows Forms Controls" & vbNewLine
    If Not _ToolTipControls Is Nothing Then
      If _ToolTipControls.Count > 0 Then
        For Each CO As Control In _ToolTipControls.Keys
          ' For controls, the text comes from their C1SuperTooltip, not from the text store.
          Text = Text & CO.Name & vbTab & CO.Text & vbTab & _ToolTipControls(CO).GetToolTip(CO) & vbNewLine
        Next
      End If
    End If

    Text = Text & "FlexGrids" & vbNewLine
    If Not _ToolTipFlexGrids Is Nothing Then
      If _ToolTipFlexGrids.Count > 0 Then
        ' Each grid lists one row per column index. ts cannot be Nothing here, because the grid is
        ' a key in the dictionary.
        For Each FG As C1.Win.C1FlexGrid.C1FlexGrid In _ToolTipFlexGrids.Keys
          Dim ts() As String = GetToolTipOfFlexGrid(FG)
          Text = Text & FG.Name & vbTab & "Tabellenspalten" & vbNewLine
          For w As Integer = 0 To ts.Count - 1
            Text = Text & w.ToString & vbTab & ts(w) & vbNewLine
          Next
        Next
      End If

    End If

    Text = Text & "InputComponents" & vbNewLine
    If Not _ToolTipInputComponents Is Nothing Then
      If _ToolTipInputComponents.Count > 0 Then
        ' Panels already written out. Each panel is listed once, with all of its items, including
        ' items that have no recorded tooltip.
        Dim TCC As New List(Of C1.Win.C1InputPanel.C1InputPanel)
        For Each CC As C1.Win.C1InputPanel.InputComponent In _ToolTipInputComponents.Keys
          If Not TCC.Contains(CC.InputPanel) Then
            For Each Comp1 As C1.Win.C1InputPanel.InputComponent In CC.InputPanel.Items
              If _ToolTipInputComponents.Keys.Contains(Comp1) Then
                Text = Text & Comp1.Name & vbTab & Comp1.Text & vbTab & GetText(_ToolTipInputComponents(Comp1)) & vbNewLine
              Else
                Text = Text & Comp1.Name & vbTab & Comp1.Text & vbNewLine
              End If
            Next
            TCC.Add(CC.InputPanel)
          End If
        Next
      End If
    End If

    Text = Text & "RibbonTabs" & vbNewLine
    If Not _ToolTipRibbonTabs Is Nothing Then
      If _ToolTipRibbonTabs.Count > 0 Then
        For Each RT As C1.Win.Ribbon.RibbonTab In _ToolTipRibbonTabs.Keys
          Text = Text & RT.Name & vbTab & RT.Text & vbTab & GetText(_ToolTipRibbonTabs(RT)) & vbNewLine
        Next
      End If
    End If


    Text = Text & "RibbonGroups" & vbNewLine
    If Not _ToolTipRibbonGroups Is Nothing Then
      If _ToolTipRibbonGroups.Count > 0 Then
        For Each RG As C1.Win.Ribbon.RibbonGroup In _ToolTipRibbonGroups.Keys
          Text = Text & RG.Name & vbTab & RG.Text & vbTab & GetText(_ToolTipRibbonGroups(RG)) & vbNewLine
        Next
      End If
    End If


    Text = Text & "RibbonItems" & vbNewLine
    If Not _ToolTipRibbonItems Is Nothing Then
      If _ToolTipRibbonItems.Count > 0 Then
        For Each RI As C1.Win.Ribbon.RibbonItem In _ToolTipRibbonItems.Keys
          ' Ribbon items use Description, not Text, as the second column.
          Text = Text & RI.Name & vbTab & RI.Description & vbTab & GetText(_ToolTipRibbonItems(RI)) & vbNewLine
        Next
      End If
    End If

    ' Clipboard access needs an STA thread. The text is never empty, because the headings are
    ' always there.
    Clipboard.Clear()
    Clipboard.SetText(Text)
  End Sub

  ''' <summary>
  ''' Same switching as the public indexed property, except that the ribbon is taken from Baseform,
  ''' which must not be Nothing.
  ''' </summary>
  Protected Property ToolTipsActive As Boolean
    Get
      Return _ToolTipsActive
    End Get
    Set(value As Boolean)
      If value <> _ToolTipsActive Then
        _ToolTipsActive = value
        If _ToolTipControls IsNot Nothing Then
          If _ToolTipControls.Count > 0 Then
            For Each C1T As C1.Win.C1SuperTooltip.C1SuperTooltip In _ToolTipControls.Values
              C1T.Active = _ToolTipsActive
            Next
          End If
        End If
        If Baseform.Ribbon IsNot Nothing Then
          Baseform.Ribbon.ToolTipSettings.Active = _ToolTipsActive
        End If
        If _ToolTipInputComponents IsNot Nothing Then
          If _ToolTipInputComponents.Count > 0 Then
            For Each C1T As C1.Win.C1InputPanel.InputComponent In _ToolTipInputComponents.Keys
              C1T.InputPanel.ToolTipSettings.Active = _ToolTipsActive
            Next
          End If
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Searches by Name in controls, then grids, then input components, and stops after the first
  ''' kind that matches. Ribbon elements are not searched. A grid match uses column -1 and so yields
  ''' Nothing under the manager source.
  ''' </summary>
  Public Function GetToolTip(PropertyName As String, Optional Source As TooltipSource = TooltipSource.TooltipManager) As String
    Dim Found As Boolean = False
    Dim Ret As String = ""
    If Not Found AndAlso _ToolTipControls IsNot Nothing Then
      ' The loop does not exit on a match, so if two entries share a name, the last one wins.
      For Each T1 In _ToolTipControls.Keys
        If T1.Name = PropertyName Then
          Ret = GetToolTip(T1, Source)
          Found = True
        End If
      Next
    End If
    If Not Found AndAlso _ToolTipFlexGrids IsNot Nothing Then
      For Each T1 In _ToolTipFlexGrids.Keys
        If T1.Name = PropertyName Then
          Ret = GetToolTip(T1, Source)
          Found = True
        End If
      Next
    End If
    If Not Found AndAlso _ToolTipInputComponents IsNot Nothing Then
      For Each T1 In _ToolTipInputComponents.Keys
        If T1.Name = PropertyName Then
          Ret = GetToolTip(T1, Source)
          Found = True
        End If
      Next
    End If
    ' The prefix is added here only when nothing matched, because the inner overloads already add
    ' it. With the flag on, an unknown "Foo" returns "Foo: ".
    If _IncludeControlNameInTipps AndAlso Not Found Then Ret = PropertyName & ": " & Ret
    Return Ret
  End Function

  ''' <summary>
  ''' The Control source gives "" for plain controls. The manager source gives Nothing for an
  ''' unregistered control, which becomes "Name: " when the prefix is on.
  ''' </summary>
  Public Function GetToolTip(Control As Control, Optional Source As TooltipSource = TooltipSource.TooltipManager) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipControls IsNot Nothing Then
          If _ToolTipControls.Keys.Contains(Control) Then
            R = _ToolTipControls(Control).GetToolTip(Control)
          End If
        End If
      Case TooltipSource.Control
        R = ""
    End Select
    If _IncludeControlNameInTipps Then R = Control.Name & ": " & R
    Return R
  End Function

  ''' <summary>
  ''' The default ColumnIndex of -1 and any index past the array end both give Nothing. The Control
  ''' source gives the literal "unknown".
  ''' </summary>
  Public Function GetToolTip(FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, Optional Source As TooltipSource = TooltipSource.TooltipManager, Optional ColumnIndex As Integer = -1) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipFlexGrids IsNot Nothing Then
          If _ToolTipFlexGrids.Keys.Contains(FlexGrid) Then
            If (ColumnIndex > -1) AndAlso (ColumnIndex < _ToolTipFlexGrids(FlexGrid).Length) Then
              R = GetText(_ToolTipFlexGrids(FlexGrid)(ColumnIndex))
            End If
          End If
        End If
      Case TooltipSource.Control
        R = "unknown"
    End Select
    If _IncludeControlNameInTipps Then R = FlexGrid.Name & ": " & R
    Return R
  End Function

  Public Function GetToolTip(InputPanelItem As C1.Win.C1InputPanel.InputComponent, Optional Source As TooltipSource = TooltipSource.TooltipManager) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipInputComponents IsNot Nothing Then
          If _ToolTipInputComponents.Keys.Contains(InputPanelItem) Then
            R = GetText(_ToolTipInputComponents(InputPanelItem))
          End If
        End If
      Case TooltipSource.Control
        R = InputPanelItem.ToolTipText
    End Select
    If _IncludeControlNameInTipps Then R = InputPanelItem.Name & ": " & R
    Return R
  End Function

  ''' <summary>
  ''' With Launcher set, the group text is thrown away and replaced by the launcher text, or by ""
  ''' when the group has no launcher entry, as with cloned groups.
  ''' </summary>
  Public Function GetToolTip(RibbonGroup As C1.Win.Ribbon.RibbonGroup, Optional Source As TooltipSource = TooltipSource.TooltipManager, Optional Launcher As Boolean = False) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipRibbonGroups IsNot Nothing Then
          If _ToolTipRibbonGroups.Keys.Contains(RibbonGroup) Then
            R = GetText(_ToolTipRibbonGroups(RibbonGroup))
            If Launcher Then
              R = ""
              ' Safe to read the launcher dictionary without a null check, because it is created
              ' alongside _ToolTipRibbonGroups.
              If _ToolTipRibbonGroupsLauncher.ContainsKey(RibbonGroup) Then R = GetText(_ToolTipRibbonGroupsLauncher(RibbonGroup))
            End If
          End If
        End If
      Case TooltipSource.Control
        R = RibbonGroup.GroupToolTip
        If Launcher Then
          R = RibbonGroup.LauncherToolTip
        End If
    End Select
    If _IncludeControlNameInTipps Then R = RibbonGroup.Name & ": " & R
    Return R
  End Function

  Public Function GetToolTip(RibbonTab As C1.Win.Ribbon.RibbonTab, Optional Source As TooltipSource = TooltipSource.TooltipManager) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipRibbonTabs IsNot Nothing Then
          If _ToolTipRibbonTabs.Keys.Contains(RibbonTab) Then
            R = GetText(_ToolTipRibbonTabs(RibbonTab))
          End If
        End If
      Case TooltipSource.Control
        R = RibbonTab.ToolTip
    End Select
    If _IncludeControlNameInTipps Then R = RibbonTab.Name & ": " & R
    Return R
  End Function

  ''' <summary>
  ''' The manager source returns the first recorded text, while the Control source returns the
  ''' item's current ToolTip. The two can differ after repeated SetToolTip calls.
  ''' </summary>
  Public Function GetToolTip(RibbonItem As C1.Win.Ribbon.RibbonItem, Optional Source As TooltipSource = TooltipSource.TooltipManager) As String
    Dim R As String = Nothing
    Select Case Source
      Case TooltipSource.none
        R = ""
      Case TooltipSource.TooltipManager
        If _ToolTipRibbonItems IsNot Nothing Then
          If _ToolTipRibbonItems.Keys.Contains(RibbonItem) Then
            R = GetText(_ToolTipRibbonItems(RibbonItem))
          End If
        End If
      Case TooltipSource.Control
        R = RibbonItem.ToolTip
    End Select
    If _IncludeControlNameInTipps Then R = RibbonItem.Name & ": " & R
    Return R
  End Function

  ''' <summary>
  ''' Gives "" both when nothing was ever set and when the name is unknown.
  ''' </summary>
  Public Function GetHelpOnProperty(PropertyName As String) As String
    If _HelpOnProperty IsNot Nothing AndAlso _HelpOnProperty.ContainsKey(PropertyName) Then
      Return _HelpOnProperty(PropertyName)
    End If
    Return ""
  End Function

  ''' <summary>
  ''' Unlike the tooltip overloads, a later call replaces the earlier help text.
  ''' </summary>
  Public Sub SetHelpOnProperty(PropertyName As String, Help As String)
    If _HelpOnProperty Is Nothing Then _HelpOnProperty = New Dictionary(Of String, String)
    If _HelpOnProperty.ContainsKey(PropertyName) Then
      _HelpOnProperty(PropertyName) = Help
    Else
      _HelpOnProperty.Add(PropertyName, Help)
    End If
  End Sub

End Class
