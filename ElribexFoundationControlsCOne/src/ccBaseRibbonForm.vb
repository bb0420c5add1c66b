' Base ribbon form that derived windows inherit for shared behaviour. At construction it picks
' icon sizes from the screen width, sets the form and application-menu icons, and pushes common
' tooltip settings into ribbons and input panels. FinalizeControl adds edit context menus and
' high-resolution scaling across the whole control tree, and the Shown handler asks each
' CCBaseControl to set its tooltips and closes any wait message. Every tooltip call, whether for
' ribbon items, groups, tabs, controls, input components or grids, goes through one lazily created
' ccTooltipManager, which also serves the IToolTip interface. Window and splitter sizes are saved
' as a semicolon-separated setting on closing and read back on load, and ProcessSpecialKeys
' dispatches the function keys.
Imports System.ComponentModel
Imports Elribex.Foundation.Basics
Imports C1.Win.C1InputPanel
Imports C1.Win.Ribbon
Imports C1.Win.C1Themes
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.Bitmaps
Imports Elribex.Foundation.Supplies
Imports Elribex.Resources.External

Partial Public Class ccBaseRibbonForm
    Inherits C1.Win.Ribbon.C1RibbonForm
    Implements IToolTip

    ''' <summary>
    ''' SetVisualStyle and SetWindowSizeFromSettings set this to True while they run. Each saves and
    ''' restores the previous value, so nested calls keep an outer True. It is public, so code
    ''' outside the class can read or set it.
    ''' </summary>
    Public InternalCall As Boolean = False
    Protected _ConfirmMode As Boolean = False

    Private _Updatable As Boolean = True
    Protected _ShowMessageBoxOnMessage As Boolean = False
    Private _ShowMessageBoxOnChangeRejection As Boolean = False
    Private _ShowMessageBoxOnError As Boolean = False
    ''' <summary>
    ''' Checked by FlexGridsShowToolTips before any grid header tooltip is shown. Nothing in this
    ''' class sets it to False. The ToolTipsActive property reads and writes the manager's
    ''' per-ribbon state, not this field.
    ''' </summary>
    Private _ToolTipsActive As Boolean = True
    ''' <summary>
    ''' Placeholder name. InitializeControl replaces it when an application theme is set, and the
    ''' ApplicationThemeChanged handler replaces it on a theme change. SetVisualStyle falls back to
    ''' it when called with an empty name.
    ''' </summary>
    Protected _ThemeName As String = "(default)"

    ''' <summary>
    ''' When True, the Load handler restores the saved window bounds unless Control is held as the
    ''' only modifier key. Derived forms can clear it before Load runs.
    ''' </summary>
    Protected RestoreWindowsSizeFromPreviusRun As Boolean = True
    Private Const SettingsDelimiter As Char = ";"c
    ''' <summary>
    ''' Value name for the window setting. It is stored per assembly name and form Name through the
    ''' Visual Basic SaveSetting and GetSetting functions.
    ''' </summary>
    Private Const WindowSizeKey As String = "WindowSize"
    ''' <summary>
    ''' Window message numbers compared with m.Msg in DefWndProc. The ones declared As Long are
    ''' widened so they can be compared with the Integer message field.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Long = &HA1
    Private Const WM_NCLBUTTONUP As Long = &HA0&
    Private Const WM_NCRBUTTONDBLCLK As Long = &HA6&
    Public Const WM_DRAWCLIPBOARD As Long = &H308
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_MAXIMIZE As Integer = &HF030
    Private Const SC_RESTORE As Integer = &HF120
    Private Const SC_MINIMIZE As Integer = &HF020
    Private Const WM_NCHITTEST As Integer = &H84
    ''' <summary>
    ''' The single wait window. ShowWaitMessage creates it on demand, and HideWaitMessage disposes
    ''' it and resets it to Nothing, so each form holds at most one.
    ''' </summary>
    Private Waiter As WaiterMessage = Nothing

    ''' <summary>
    ''' Backing field for the TooltipManager property. Read it through the property, which creates
    ''' the manager on first use, so callers never get Nothing.
    ''' </summary>
    Private _TooltipManager As ccTooltipManager = Nothing

    ''' <summary>
    ''' Shadows the Visual Basic MsgBox so that message boxes in derived forms go through ccMSGBox.
    ''' This form is passed as owner, along with optional detail and footer texts. The default style
    ''' is system modal.
    ''' </summary>
    Protected Shadows Function MSGBox(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.SystemModal, Optional Title As Object = Nothing, Optional ByVal MoreDetails As String = "", Optional ByVal Footertext As String = "") As MsgBoxResult
        Return ccMSGBox.MSGBox(Prompt, Buttons, Title, MoreDetails, Footertext, Me)
    End Function

    ''' <summary>
    ''' Super tooltip that FlexGridsShowToolTips shows and hides for grid header cells. It is
    ''' declared WithEvents so Handles clauses can attach to its events.
    ''' </summary>
    Protected WithEvents ToolTip As New C1.Win.C1SuperTooltip.C1SuperTooltip

    ''' <summary>
    ''' Declared WithEvents so that ThemeController_ApplicationThemeChanged receives application
    ''' theme changes and reapplies them to all open forms.
    ''' </summary>
    Protected WithEvents ThemeController As New C1.Win.C1Themes.C1ThemeController

    ''' <summary>
    ''' Raised only by ThrowError. For the numbers -1, 0 and 2 an empty message has already been
    ''' replaced with a default text.
    ''' </summary>
    Public Event ErrorThrown(ByVal Number As Long, ByVal Message As String)        ' dieses Event tritt auf, wenn ein Fehler festgestellt wird. Es gibt die Fehlerbedingung
    ''' <summary>
    ''' Raised only by ThrowMessage, which fills in a default text for an empty message when the
    ''' number is -1, 0 or 2.
    ''' </summary>
    Public Event MessageThrown(ByVal Number As Long, ByVal Message As String)      ' dieses Event gibt Informationen zur Vorgeschichte aus
    ''' <summary>
    ''' SetImage uses these sizes when it renders byte arrays or image paths. InitializeControl
    ''' overwrites the small and large sizes from the screen width; MediumIconSize is not changed in
    ''' this class.
    ''' </summary>
    Public Property SmallIconSize As Size = New Size(16, 16)
    Public Property MediumIconSize As Size = New Size(20, 20)
    Public Property LargeIconSize As Size = New Size(32, 32)


    ''' <summary>
    ''' Colour scheme handed to DefinitionToBMP when the application-menu image is drawn in
    ''' InitializeControl.
    ''' </summary>
    Protected ColorScheme As ColorTheme = ColorTheme.Preset()

    ''' <summary>
    ''' InitializeComponent must run first so that the designer controls, including any ribbon,
    ''' exist before InitializeControl reads Ribbon and walks Controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' InitializeControl is overridable, so a derived override runs from this base constructor
        ' before the derived constructor body, and before that class's field initializers have
        ' run.
        InitializeControl()

    End Sub

    Public ReadOnly Property Themename As String
        Get
            Return _ThemeName
        End Get
    End Property

    Public Property ShowMessageBoxOnMessage As Boolean
        Set(value As Boolean)
            _ShowMessageBoxOnMessage = value
        End Set
        Get
            Return _ShowMessageBoxOnMessage
        End Get
    End Property

    Public Property ShowMessageBoxOnChangeRejection As Boolean
        Set(value As Boolean)
            _ShowMessageBoxOnChangeRejection = value
        End Set
        Get
            Return _ShowMessageBoxOnChangeRejection
        End Get
    End Property

    Public Property ShowMessageBoxOnError As Boolean
        Set(value As Boolean)
            _ShowMessageBoxOnError = value
        End Set
        Get
            Return _ShowMessageBoxOnError
        End Get
    End Property

    Public Property Updatable As Boolean
        Get
            Return _Updatable
        End Get
        Set(value As Boolean)
            _Updatable = value
        End Set
    End Property

    Public ReadOnly Property CompanyName As String
        Get
            Return "Elribex Consult GmbH"
        End Get
    End Property

    Public ReadOnly Property CopyRight As String
        Get
            ' The year is read from the clock on every access and formatted with four digits, so
            ' the text changes when the year changes while the program runs.
            Return "Copyright © Elribex Consult" & Format(Now, "yyyy")
        End Get
    End Property


    ''' <summary>
    ''' Raises MessageThrown. An empty message is replaced according to the number: -1 (the
    ''' default), 0 and 2 each have their own text, and any other number passes the empty string
    ''' through. For example, ThrowMessage() sends -1 together with the placeholder text.
    ''' </summary>
    Protected Sub ThrowMessage(Optional Message As String = "", Optional ErrorNumber As Long = -1)

        If Message = "" Then
            Select Case ErrorNumber
                Case -1
                    Message = "noch nicht formulierte Meldung"
                Case 0
                    Message = "OK"
                Case 2
                    Message = "Weiß ich noch nicht"
            End Select
        End If
        RaiseEvent MessageThrown(ErrorNumber, Message)

    End Sub

    ''' <summary>
    ''' Raises ErrorThrown using the same defaulting rule as ThrowMessage, with error wording. For
    ''' example, ThrowError("", 5) raises number 5 with an empty message, because only -1, 0 and 2
    ''' get a default text.
    ''' </summary>
    Protected Sub ThrowError(Optional Message As String = "", Optional ErrorNumber As Long = -1)

        If Message = "" Then
            Select Case ErrorNumber
                Case -1
                    Message = "unbekannter Fehler"
                Case 0
                    Message = "Fehler: kein Fehler"
                Case 2
                    Message = "Weiß ich noch nicht"
            End Select
        End If
        RaiseEvent ErrorThrown(ErrorNumber, Message)

    End Sub

    ''' <summary>
    ''' Called once from the constructor. It chooses icon sizes by the width of the screen showing
    ''' the form: below 1000 and below 2600 both give 16 and 32 pixels, and 2600 or wider gives 24
    ''' and 48. For example, a 3840-pixel-wide screen yields 24x24 small icons and 48x48 large ones.
    ''' </summary>
    Protected Overridable Sub InitializeControl()

        ' Icons passend zur Bildschirmauflösung setzen
        If Screen.FromControl(Me).Bounds.Width < 1000 Then
            SmallIconSize = New Size(16, 16)
            LargeIconSize = New Size(32, 32)
        ElseIf Screen.FromControl(Me).Bounds.Width < 2600 Then
            SmallIconSize = New Size(16, 16)
            LargeIconSize = New Size(32, 32)
        Else
            SmallIconSize = New Size(24, 24)
            LargeIconSize = New Size(48, 48)
        End If

        ' The form icon is rendered at the small size chosen just above, so this must come after
        ' the size selection.
        Me.Icon = BitmapDefinition.DefinitionToICO(SYVORAIcons.dia_mon_Form, SmallIconSize, Nothing)
        ' Forms without a ribbon skip this. An application-menu image already set in the designer
        ' is kept.
        If Me.Ribbon IsNot Nothing Then
            ' verhindern, dass das in Form Designer erstellte Ribbon wieder überschrieben wird
            If Ribbon.ApplicationMenu.SmallImage Is Nothing Then
                ' Rendering errors are swallowed, and the application menu then stays without a
                ' small image.
                Try
                    Ribbon.ApplicationMenu.SmallImage = BitmapDefinition.DefinitionToBMP(SYVORAIcons.dia_mon_MenuOpen, SmallIconSize, ColorScheme)
                Catch
                End Try
            End If

        End If

        ' Takes over the application-wide theme name when one is set, so a later SetVisualStyle
        ' call without a name applies that theme.
        If C1.Win.C1Themes.C1ThemeController.ApplicationTheme IsNot Nothing Then _ThemeName = C1.Win.C1Themes.C1ThemeController.ApplicationTheme

        ' Applies the shared tooltip look to designer-created ribbons and input panels. KeyPreview
        ' lets the form receive keys before the focused control does.
        RefreshToolTipSettings()
        KeyPreview = True

    End Sub

    ''' <summary>
    ''' Walks a control collection, by default the form's own Controls. For each C1Ribbon and
    ''' C1InputPanel found, it sets the tooltip maximum width, shadow and a 10-point font in the
    ''' form's font family; ribbons also get the gradient. Grids, grid search panels and charts are
    ''' matched but neither changed nor descended into. Every other control with children is
    ''' recursed into.
    ''' </summary>
    Public Sub RefreshToolTipSettings(Optional CControls As Control.ControlCollection = Nothing)
        ' hier arbeite ich meine eigenen Forderungen ab, z.B. das Einstellen der Standard-Einstellungen
        ' für die ToolTips. Diese Einstellungen sollten jedoch nicht hier, sondern im Design gemacht werden
        ' geht leider noch nicht

        Dim ControlCollection As Control.ControlCollection = Nothing
        If CControls Is Nothing Then
            ControlCollection = Controls
        Else
            ControlCollection = CControls
        End If
        ' A new font object is created on each call, and each recursive call builds its own.
        Dim CringeOneFont As New Font(Me.Font.FontFamily, 10, FontStyle.Regular)

        For Each C As Control In ControlCollection
            If C.GetType.GetProperty("Controls") IsNot Nothing Then
                ' besondere Behandlung der Controls
                Select Case C.GetType.FullName
                    ' Types are matched by their full name string, not by TypeOf. A subclass of
                    ' one of these types therefore falls through to Case Else and is only searched
                    ' for children.
                    Case "C1.Win.C1FlexGrid.C1FlexGridSearchPanel"
                    Case "C1.Win.C1FlexGrid.C1FlexGrid"
                        Dim FG As C1.Win.C1FlexGrid.C1FlexGrid = C
                    Case "C1.Win.C1Chart.C1Chart"
                        Dim Ch As C1.Win.C1Chart.C1Chart = C
                    Case "C1.Win.Ribbon.C1Ribbon"
                        Dim Rb As C1.Win.Ribbon.C1Ribbon = C
                        With Rb.ToolTipSettings
                            .MaximumWidth = ToolTipSettingMaximumWidth
                            .BackgroundGradient = ToolTipSettingsBackgroundGradient
                            .Shadow = ToolTipSettingsShadow
                            .Font = CringeOneFont
                        End With
                    Case "C1.Win.C1InputPanel.C1InputPanel"
                        Dim IP As C1.Win.C1InputPanel.C1InputPanel = C
                        With IP.ToolTipSettings
                            .MaximumWidth = ToolTipSettingMaximumWidth
                            .Shadow = ToolTipSettingsShadow
                            .Font = CringeOneFont
                        End With
                    Case Else
                        If C.HasChildren Then
                            ' Recurses with the child's collection, so ribbons and input panels
                            ' nested in containers are reached at any depth.
                            RefreshToolTipSettings(C.Controls)
                        End If
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared tooltip defaults read by RefreshToolTipSettings. Field initializers run right after
    ''' MyBase.New, so these hold their values when the constructor calls InitializeControl.
    ''' </summary>
    Private ToolTipSettingMaximumWidth As Integer = 400
    Private ToolTipSettingsShadow As Boolean = True
    Private ToolTipSettingsBackgroundGradient As C1.Win.Ribbon.ToolTipGradient = CType(2, C1.Win.Ribbon.ToolTipGradient)

    ''' <summary>
    ''' When True, DefWndProc makes the form half transparent from a non-client left button press
    ''' until its release, for example while the form is dragged by its title bar.
    ''' </summary>
    Protected FormMoveTransparent As Boolean = False


    ''' <summary>
    ''' Not called within this class. It adds context menus and high-resolution scaling across the
    ''' whole control tree, then sets the ribbon tooltip width to 400 pixels when a ribbon exists.
    ''' </summary>
    Protected Overridable Sub FinalizeControl()

        ' Hier erfolgt ein nachträgliches hinzufügen von Kontextmenüs zum Bearbeiten von
        ' FlexGrids und von RibbonNummerValues
        ' Dafür werden Routinen durchlaufen, die alle Control-Grids im Fenster hinzufügen
        AddContextMenuToControl(Me.Controls)
        DoHighResolutionScaling(Me.Controls)
        If Ribbon IsNot Nothing Then Ribbon.ToolTipSettings.MaximumWidth = 400
    End Sub

    ''' <summary>
    ''' Empty overridable hooks for derived forms. Nothing in this class calls RefreshControls,
    ''' RefreshStatus, RefreshProperties, SetTooltips or SetImages.
    ''' </summary>
    Protected Overridable Sub RefreshControls()

    End Sub

    Protected Overridable Sub RefreshStatus()

    End Sub

    Protected Overridable Sub RefreshProperties()

    End Sub

    Protected Overridable Sub SetTooltips()

    End Sub

    Protected Overridable Sub SetImages()

    End Sub

    ''' <summary>
    ''' Recurses depth-first into children before handling each control itself, so nested controls
    ''' at any depth are reached. Grids get row heights that fit their font, charts get anti-aliased
    ''' graphics and text, and split containers get a recomputed header height. FinalizeControl
    ''' calls it, and so does the Shown handler when the high-DPI flag is set.
    ''' </summary>
    Protected Sub DoHighResolutionScaling(Controls As Control.ControlCollection)
        For Each C As Control In Controls
            If Not C.Controls Is Nothing Then
                ' rekursiv solange, bis alle Controls abgearbeitet sind
                If C.Controls.Count > 0 Then DoHighResolutionScaling(C.Controls)
            End If
            If TypeOf C Is C1.Win.C1FlexGrid.C1FlexGrid Then
                FlexGridTools.SetRowsDefaultHeightConsideringGridfont(CType(C, C1.Win.C1FlexGrid.C1FlexGrid))
            End If
            If TypeOf C Is C1.Win.C1Chart.C1Chart Then
                Dim Chart As C1.Win.C1Chart.C1Chart = CType(C, C1.Win.C1Chart.C1Chart)
                Chart.UseAntiAliasedGraphics = True
                Chart.UseAntiAliasedText = True
            End If
            If TypeOf C Is C1.Win.C1SplitContainer.C1SplitContainer Then
                ResizeSplitterHeaderheight(C)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the header height from the bold version of the splitter font, measured on a sample with
    ''' an ascender and a descender. The height is rounded up to whole pixels and 6 pixels are
    ''' added.
    ''' </summary>
    Public Sub ResizeSplitterHeaderheight(Splitter As C1.Win.C1SplitContainer.C1SplitContainer)

        ' Fix für HighDPI-Einstellungen, die bei 125% oder 150% =>
        ' Pixel ungeradzahlig sind und durch die canvas-Größe dadurch
        ' Bruchteile von Pixeln gerechnet werden, die nicht dargestellt
        ' werden können. Daher Pixel aufrunden
        Dim canvas As Graphics = Splitter.CreateGraphics
        ' For example, a measured height of 15.4 pixels is rounded up to 16, giving a header
        ' height of 22.
        Dim maxy As Integer = CInt(Math.Ceiling(canvas.MeasureString("Äg", New Font(Splitter.Font, FontStyle.Bold)).Height)) + 6
        Splitter.HeaderHeight = maxy

    End Sub


    ''' <summary>
    ''' Attaches SplitterSizeChanged to every split container in the tree so that headers are
    ''' measured again after each resize. Calling this twice attaches the handler twice, and each
    ''' resize then measures twice.
    ''' </summary>
    Protected Sub AddResizeEventToAllSplitContainer(Controls As Control.ControlCollection)

        For Each C As Control In Controls
            If Not C.Controls Is Nothing Then
                ' rekursiv solange, bis alle Controls abgearbeitet sind
                If C.Controls.Count > 0 Then AddResizeEventToAllSplitContainer(C.Controls)
            End If
            If TypeOf C Is C1.Win.C1SplitContainer.C1SplitContainer Then
                Dim SC As C1.Win.C1SplitContainer.C1SplitContainer = CType(C, C1.Win.C1SplitContainer.C1SplitContainer)
                AddHandler SC.SizeChanged, AddressOf SplitterSizeChanged
            End If
        Next


    End Sub

    ''' <summary>
    ''' Runs on each split container resize. It finds the owning ccBaseRibbonForm through FindForm
    ''' and measures the sender's header again. The sender must be a C1SplitContainer for the cast
    ''' to succeed.
    ''' </summary>
    Private Sub SplitterSizeChanged(sender As Object, e As EventArgs)
        Dim thisForm As ccBaseRibbonForm = TryCast(FindForm(), ccBaseRibbonForm)
        If thisForm IsNot Nothing Then
            thisForm.ResizeSplitterHeaderheight(CType(sender, C1.Win.C1SplitContainer.C1SplitContainer))
        End If


    End Sub


    ''' <summary>
    ''' Creates a visible status bar manager inside the given panel. A Nothing panel leaves any
    ''' earlier manager in place. ReportProgress does nothing until this has run.
    ''' </summary>
    Protected Sub AddStatusbar(Panel As C1.Win.C1SplitContainer.C1SplitterPanel)

        If Panel IsNot Nothing Then
            _StatusManager = New ccStatusbarManager(Panel) With {.Visible = True}

        End If

    End Sub


    ''' <summary>
    ''' Walks the tree like RefreshToolTipSettings but compares upper-cased type names. Each grid
    ''' gets a simple edit context menu tagged with the grid, a MouseMove handler for header
    ''' tooltips and an Opening handler. Charts get a chart context menu, and numeric boxes sitting
    ''' directly in ribbon groups get RibbonNumContextMenu. Input panels are looped over without any
    ''' change.
    ''' </summary>
    Protected Sub AddContextMenuToControl(Controls As Control.ControlCollection)

        For Each C As Control In Controls
            If C.GetType.GetProperty("Controls") IsNot Nothing Then
                ' besondere Behandlung der Controls
                Select Case UCase(C.GetType.FullName)
                    Case UCase("C1.Win.C1FlexGrid.C1FlexGridSearchPanel")
                    Case UCase("C1.Win.C1FlexGrid.C1FlexGrid")
                        ' hier nachrüsten lassen

                        Dim FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid = C
                        ' Replaces any context menu set in the designer with a newly built one for
                        ' this grid.
                        FlexGrid.ContextMenuStrip = New TableEditContextMenu().GetSimpleMenu(FlexGrid, True)
                        ' The Tag holds the grid, so the grid that owns the menu can be read back
                        ' from the menu.
                        FlexGrid.ContextMenuStrip.Tag = FlexGrid
                        ' FlexGridsShowToolTips reads this grid's header tooltips on each mouse
                        ' move. Running AddContextMenuToControl twice would attach the handler
                        ' twice.
                        AddHandler FlexGrid.MouseMove, AddressOf FlexGridsShowToolTips
                        AddHandler FlexGrid.ContextMenuStrip.Opening, AddressOf SetSourceOfContextMenu
                    Case UCase("C1.Win.C1Chart.C1Chart")
                        ' hier nachrüsten lassen

                        Dim Chart As C1.Win.C1Chart.C1Chart = C
                        Chart.ContextMenu = New ChartEditContextMenu().CreateContextMenu

                    Case UCase("C1.Win.Ribbon.C1Ribbon")
                        ' hier alle enthaltenen Nummerboxen auslesen und hinzufügen

                        Dim Rb As C1.Win.Ribbon.C1Ribbon = CType(C, C1.Win.Ribbon.C1Ribbon)
                        ' Only items held directly in a group's Items are visited. Items nested
                        ' inside other ribbon items are not reached.
                        For Each RbTab As C1.Win.Ribbon.RibbonTab In Rb.Tabs
                            For Each RbGroup As C1.Win.Ribbon.RibbonGroup In RbTab.Groups
                                For Each RbItem As C1.Win.Ribbon.RibbonItem In RbGroup.Items
                                    If TypeOf RbItem Is C1.Win.Ribbon.RibbonNumericBox Then
                                        Dim RbNum As C1.Win.Ribbon.RibbonNumericBox = CType(RbItem, C1.Win.Ribbon.RibbonNumericBox)
                                        RbNum.ContextMenuStrip = New RibbonNumContextMenu(RbNum)
                                    End If
                                Next
                            Next
                        Next

                    Case UCase("C1.Win.C1InputPanel.C1InputPanel")
                        ' auch hier als ContextMenu die möglichen Nummerboxen einstellen
                        Dim InpPanel As C1.Win.C1InputPanel.C1InputPanel = C
                        For Each Inp As InputComponent In InpPanel.Items

                            If TypeOf Inp Is C1.Win.C1InputPanel.InputNumericBox Then
                                Dim InpNum As InputNumericBox = CType(Inp, InputNumericBox)
                                ' diese Inputs rüsten sich selbständig mit ctl nach
                            End If
                        Next

                    Case Else
                        ' Any other container is searched for grids, charts, ribbons and panels
                        ' inside it.
                        AddContextMenuToControl(C.Controls)
                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Attached as the Opening handler of each grid's context menu. It makes no change to the menu
    ''' or to the event arguments.
    ''' </summary>
    Private Sub SetSourceOfContextMenu(sender As Object, e As CancelEventArgs)
        Dim FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid = TryCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)

    End Sub

    ''' <summary>
    ''' Created on first read with this form as owner and reused afterwards. Every SetToolTip
    ''' overload, the ToolTipsActive property and the property help lookups go through this one
    ''' instance.
    ''' </summary>
    Public ReadOnly Property TooltipManager As ccTooltipManager
        Get
            If _TooltipManager Is Nothing Then
                _TooltipManager = New ccTooltipManager(Me)

            End If
            Return _TooltipManager
        End Get

    End Property

    ''' <summary>
    ''' Sets the large image with PreferLargeImage, then the small one with PreferSmallImage, so a
    ''' ribbon item receives each size without the second call overwriting the first. For other
    ''' element types both calls write the same target, and the small image wins.
    ''' </summary>
    Protected Sub SetImage(TheWindowElement As Object, LargeImage As Image, SmallImage As Image)
        SetImage(TheWindowElement, LargeImage, 0, False, True, False)
        SetImage(TheWindowElement, SmallImage, 0, False, False, True)
    End Sub

    ''' <summary>
    ''' ImageSource may be a Bitmap, which is used unchanged for both sizes, a byte array, or
    ''' anything that converts to a path string. Byte arrays and paths are rendered as PNG at
    ''' LargeIconSize and/or SmallIconSize. Which sizes are rendered depends on the element type,
    ''' and only the first matching element branch below assigns them. RemoveText clears the caption
    ''' of input buttons and buttons only.
    ''' </summary>
    Protected Sub SetImage(TheWindowElement As Object, ImageSource As Object, Optional OverwriteDefaultIconSize As Integer = 0, Optional RemoveText As Boolean = False,
                           Optional PreferLargeImage As Boolean = False, Optional PreferSmallImage As Boolean = False)

        ' Diese integrale Routine soll künftig alle WindowsFormsControls, FlexGridControls, RibbonElemente, C1InputPanels versorgen
        '          mit oder ohne Text über die Crystal-Iconbibliothek

        ' Es wird immer die Große und die kleine Version des Icons eingestellt, nur bei den Buttons im Input-Panel gibt es eine Priorisierung

        Dim byt() As Byte = Nothing

        Dim SmallImageObject As Image = Nothing
        Dim LargeImageObject As Image = Nothing
        ' Decides which sizes to render. Input components, ribbon tabs and controls need only the
        ' small image; ribbon items need both unless one size is preferred.
        Dim NeedsSmallImage As Boolean = False
        Dim NeedsLargeImage As Boolean = False

        ' Bei Bedarf prüfen, ob kleines Image benötigt wird

        If TypeOf TheWindowElement Is C1.Win.C1InputPanel.InputComponent Then
            NeedsSmallImage = True

        End If

        If TypeOf TheWindowElement Is C1.Win.Ribbon.RibbonItem Then
            NeedsSmallImage = True
            NeedsLargeImage = True
            If PreferLargeImage Then NeedsSmallImage = False
            If PreferSmallImage Then NeedsLargeImage = False
            ' Setting both prefer flags would clear both needs, so this falls back to rendering
            ' both. For example, PreferLarge=True with PreferSmall=True still yields a small and a
            ' large image.
            If (NeedsSmallImage Or NeedsLargeImage) = False Then
                NeedsSmallImage = True
                NeedsLargeImage = True
            End If
        End If

        If TypeOf TheWindowElement Is RibbonTab Then
            NeedsSmallImage = True

        End If

        If TypeOf TheWindowElement Is Control Then
            NeedsSmallImage = True

        End If
        ' A Bitmap is not rescaled: the same object serves as both small and large image, whatever
        ' the configured icon sizes are.
        If TypeOf ImageSource Is System.Drawing.Bitmap Then
            LargeImageObject = CType(ImageSource, System.Drawing.Bitmap)
            SmallImageObject = CType(ImageSource, System.Drawing.Bitmap)
        Else

            ' A byte array is rendered only at the sizes decided above, so for a plain control no
            ' large image is produced.
            If IsArray(ImageSource) Then
                byt = CType(ImageSource, Byte())
                If NeedsLargeImage Then
                    LargeImageObject = Iconing.GetImageAsPNG(byt, New IconingSettings(LargeIconSize.Width, LargeIconSize.Height), "", Nothing, False)
                End If
                If NeedsSmallImage Then
                    SmallImageObject = Iconing.GetImageAsPNG(byt, New IconingSettings(SmallIconSize.Width, SmallIconSize.Height), "", Nothing, False)
                End If
            Else
                ' Any other source is treated as a path. Conversion or rendering errors are
                ' swallowed and leave the image objects Nothing. Those Nothing values are still
                ' assigned below, so input buttons, input images, tabs and buttons lose their
                ' image.
                Try
                    Dim Imagepath As String = Convert.ToString(ImageSource)
                    If NeedsLargeImage Then
                        LargeImageObject = Iconing.GetImageAsPNG(Imagepath, New IconingSettings(LargeIconSize.Width, LargeIconSize.Height), "", Nothing, False)
                    End If
                    If NeedsSmallImage Then
                        SmallImageObject = Iconing.GetImageAsPNG(Imagepath, New IconingSettings(SmallIconSize.Width, SmallIconSize.Height), "", Nothing, False)
                    End If

                Catch
                End Try

            End If
        End If

        ' The first matching branch sets this to False, so exactly one assignment runs per call.
        ' InputButton is tested before InputImage, and RibbonItem before RibbonTab.
        Dim TheRe As Boolean = True

        If TheRe AndAlso TypeOf TheWindowElement Is InputButton Then
            Dim NewElement As InputButton = CType(TheWindowElement, InputButton)
            NewElement.Image = SmallImageObject
            If RemoveText Then
                NewElement.Text = ""
            End If
            TheRe = False
        End If
        ' dann das InputImage
        If TheRe AndAlso TypeOf TheWindowElement Is InputImage Then
            Dim NewElement As InputImage = CType(TheWindowElement, InputImage)
            NewElement.Image = SmallImageObject
            TheRe = False
        End If

        ' dann das Ribbon-Element
        If TheRe AndAlso TypeOf (TheWindowElement) Is RibbonItem Then
            Dim NewElement As RibbonItem = CType(TheWindowElement, RibbonItem)
            ' Each size is handed over only when it was needed. This is what lets the two-image
            ' overload give one ribbon item different large and small pictures.
            If NeedsSmallImage Then RibbonTools.AssignSmallImageToRibbonItem(NewElement, SmallImageObject)
            If NeedsLargeImage Then RibbonTools.AssignLargeImageToRibbonItem(NewElement, LargeImageObject)
            TheRe = False
        End If

        ' Das Ribbon-Tab
        If TheRe AndAlso TypeOf TheWindowElement Is C1.Win.Ribbon.RibbonTab Then
            Dim NewElement As RibbonTab = CType(TheWindowElement, RibbonTab)
            NewElement.Image = SmallImageObject
            TheRe = False
        End If

        ' normale WindowsFormControls

        If TheRe AndAlso TypeOf TheWindowElement Is Control Then
            ' Among plain controls, only Button receives the image. Other controls are left
            ' unchanged even though a small image was rendered for them.
            If TypeOf TheWindowElement Is Button Then
                ' Für Schätzer leider als Sonderfälle notwendig
                Dim NewElement As Button = CType(TheWindowElement, Button)
                NewElement.Image = SmallImageObject
                If RemoveText Then
                    NewElement.Text = ""
                End If
                TheRe = False

            End If

        End If

    End Sub


    ' Tooltipanwendungen in Ribbon
    Protected Sub SetToolTip(RibbonItem As C1.Win.Ribbon.RibbonItem, ToolTipText As String)
        ' The text is kept by the manager, keyed by the ribbon item.
        TooltipManager.SetToolTip(RibbonItem, ToolTipText)
    End Sub

    ''' <summary>
    ''' The explicit IToolTip implementations forward to the protected overloads, so callers holding
    ''' the interface reach the same manager.
    ''' </summary>
    Private Sub IToolTip_SetToolTip(RibbonItem As C1.Win.Ribbon.RibbonItem, ToolTipText As String) Implements IToolTip.SetToolTip
        SetToolTip(RibbonItem, ToolTipText)
    End Sub

    ''' <summary>
    ''' Passes a new element and an existing element to the manager together. The manager decides
    ''' what is taken over from the existing one.
    ''' </summary>
    Protected Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonItem, ExistingElement As C1.Win.Ribbon.RibbonItem)
        TooltipManager.SetToolTip(NewElement, ExistingElement)
    End Sub

    ''' <summary>
    ''' The group tooltip and the optional launcher tooltip are passed in one call. An empty
    ''' launcher text is the default.
    ''' </summary>
    Protected Sub SetToolTip(RibbonGroup As C1.Win.Ribbon.RibbonGroup, ToolTipText As String, Optional LauncherTooltip As String = "")
        TooltipManager.SetToolTip(RibbonGroup, ToolTipText, LauncherTooltip)
    End Sub

    Private Sub IToolTip_SetToolTip(RibbonGroup As C1.Win.Ribbon.RibbonGroup, ToolTipText As String, Optional LauncherTooltip As String = "") Implements IToolTip.SetToolTip
        SetToolTip(RibbonGroup, ToolTipText, LauncherTooltip)
    End Sub

    Protected Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonGroup, ExistingElement As C1.Win.Ribbon.RibbonGroup)
        TooltipManager.SetToolTip(NewElement, ExistingElement)
    End Sub

    Protected Sub SetToolTip(RibbonTab As C1.Win.Ribbon.RibbonTab, ToolTipText As String)
        TooltipManager.SetToolTip(RibbonTab, ToolTipText)
    End Sub

    Private Sub IToolTip_SetToolTip(RibbonTab As C1.Win.Ribbon.RibbonTab, ToolTipText As String) Implements IToolTip.SetToolTip
        SetToolTip(RibbonTab, ToolTipText)
    End Sub

    Protected Sub SetToolTip(NewElement As C1.Win.Ribbon.RibbonTab, ExistingElement As C1.Win.Ribbon.RibbonTab)
        TooltipManager.SetToolTip(NewElement, ExistingElement)
    End Sub

    ''' <summary>
    ''' Help texts are stored in the manager per property name, and GetHelpOnProperties reads them
    ''' back by the same name.
    ''' </summary>
    Protected Sub SetHelpOnProperties(PropertyName As String, Help As String)
        TooltipManager.SetHelpOnProperty(PropertyName, Help)
    End Sub

    Protected Function GetHelpOnProperties(PropertyName As String) As String
        Return TooltipManager.GetHelpOnProperty(PropertyName)

    End Function

    ' Tooltipps für Standardelemente
    Protected Sub SetToolTip(Control As Control, ToolTipText As String)
        TooltipManager.SetToolTip(Control, ToolTipText)

    End Sub

    Private Sub IToolTip_SetToolTip(Control As Control, ToolTipText As String) Implements IToolTip.SetToolTip
        SetToolTip(Control, ToolTipText)
    End Sub

    Protected Sub SetToolTip(NewElement As Control, ExistingElement As Control)
        TooltipManager.SetToolTip(NewElement, ExistingElement)

    End Sub

    Protected Sub SetToolTip(InputComponent As C1.Win.C1InputPanel.InputComponent, ToolTipText As String)
        TooltipManager.SetToolTip(InputComponent, ToolTipText)
    End Sub

    Private Sub IToolTip_SetToolTip(InputComponent As C1.Win.C1InputPanel.InputComponent, ToolTipText As String) Implements IToolTip.SetToolTip
        SetToolTip(InputComponent, ToolTipText)
    End Sub

    Protected Sub SetToolTip(NewElement As C1.Win.C1InputPanel.InputComponent, ExistingElement As C1.Win.C1InputPanel.InputComponent)
        TooltipManager.SetToolTip(NewElement, ExistingElement)
    End Sub

    ''' <summary>
    ''' The text is registered for the grid as a whole control. Per-column header tooltips are read
    ''' back through GetToolTipOfFlexGrid in FlexGridsShowToolTips.
    ''' </summary>
    Protected Sub SetToolTip(FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ColumnIndex As Integer, ToolTipText As String)
        ' für Tooltips in Flexgrids wird eine andere Art der Behandlung als sonst üblich vorgeschlagen.
        ' für jeden Flexgrid kann eine ToolTilpps-Einstellung festgelegt werden. Aber in dieser kann maximal nur eine Spalte mit ToolTipps belegt werden.
        ' In der Spaltenüberschrift können multiline-Printings gedruckt werden. Dazu wird STRG + EINGABE gesetzt.


        ' Die ToolTipps werden in der MouseMove-Abhandlung aufgefangen und weiterverarbeitet
        TooltipManager.SetToolTip(CType(FlexGrid, Control), ToolTipText)


    End Sub
    Private Sub IToolTip_SetToolTip(FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ColumnIndex As Integer, ToolTipText As String) Implements IToolTip.SetToolTip
        SetToolTip(FlexGrid, ColumnIndex, ToolTipText)
    End Sub

    ''' <summary>
    ''' Reads and writes the manager's active flag keyed by this form's ribbon. Shift+F1 in
    ''' ProcessSpecialKeys toggles it.
    ''' </summary>
    Protected Property ToolTipsActive As Boolean
        Get
            Return TooltipManager.ToolTipsActive(Me.Ribbon)
        End Get
        Set(value As Boolean)
            TooltipManager.ToolTipsActive(Me.Ribbon) = value
        End Set
    End Property

    ''' <summary>
    ''' An empty name falls back to the stored theme name. An unregistered name, or an empty
    ''' fallback, does nothing. The theme is applied to this form when its current theme differs or
    ''' ForceApplication is True, which is the default. Unless OnlyToMe is set, every open form is
    ''' then handled by the same rule, and each ccBaseRibbonForm among them also gets its ribbon
    ''' style set again.
    ''' </summary>
    Protected Sub SetVisualStyle(Optional C1ThemeName As String = "",
                                 Optional OnlyToMe As Boolean = False, Optional ForceApplication As Boolean = True)
        ' aufpassen: Dreaming würde zu einer Mauer führen, wenn man für alle Fenster die Einstellung auf "Dreaming" setzt.
        ' daher testen, ob es das ausgewählte Themae gibt, falls nicht, Aufrufroutine verlassen
        ' wenn es das Theme gibt, dem Programm das gewünschte Theme zuweisen
        ' Bei allen offenen Fenster in ...
        ' ... alle Controls abarbeiten
        ' ... Bilder dem gewünschten Theme zuordnen
        ' ... Controls den Themeneinstellung zuordnen
        Dim OldInternalCall As Boolean = InternalCall
        ' Saved and restored around the work so that an outer caller's True survives this call.
        InternalCall = True
        If C1ThemeName = "" Then C1ThemeName = _ThemeName
        If Not String.IsNullOrEmpty(C1ThemeName) Then
            If C1.Win.C1Themes.C1ThemeController.IsThemeRegistered(C1ThemeName) = True Then
                Dim C1T As C1Theme = C1.Win.C1Themes.C1ThemeController.GetThemeByName(C1ThemeName, False)

                ' The Try encloses the whole loop, so an exception on one form skips all remaining
                ' forms without any message.
                Try
                    ' Or is not short-circuiting, so GetTheme is evaluated even when
                    ' ForceApplication is True.
                    If C1ThemeName <> C1ThemeController.GetTheme(Me) Or ForceApplication Then
                        C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(Me, C1T)
                        ' bei manchen Steuerelementen kommt es zu Anpassungsfehlern am Design, hier erfolgt ein Fix
                        RibbonTools.SetStyle(Me.Ribbon)
                    End If
                    If OnlyToMe = False Then
                        For Each F As Form In Application.OpenForms
                            If C1ThemeName <> C1ThemeController.GetTheme(F) Or ForceApplication Then
                                C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(F, C1T)
                            End If
                            Dim RF As ccBaseRibbonForm = TryCast(F, ccBaseRibbonForm)
                            If RF IsNot Nothing Then
                                RibbonTools.SetStyle(RF.Ribbon)
                            End If
                        Next

                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        ' Restored even when theming failed, because the Catch above swallows the exception before
        ' this line is reached.
        InternalCall = OldInternalCall

    End Sub

    ''' <summary>
    ''' Applies the given theme object unconditionally to this form and, unless OnlyToMe is set, to
    ''' all open forms. Unlike the name overload, it neither sets ribbon styles nor touches
    ''' InternalCall or _ThemeName. A Nothing theme does nothing.
    ''' </summary>
    Protected Sub SetVisualStyle(ByVal Theme As C1.Win.C1Themes.C1Theme, Optional OnlyToMe As Boolean = False)

        If Theme IsNot Nothing Then
            Try
                C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(Me, Theme)
                If OnlyToMe = False Then
                    For Each F As Form In Application.OpenForms
                        C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(F, Theme)
                    Next
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Shows a header tooltip only when the mouse is over row 0 in a real column and the manager
    ''' holds a text array long enough for that column. For example, with three texts, hovering
    ''' column 2 shows the third text while column 3 hides the tooltip. Every other position hides
    ''' it.
    ''' </summary>
    Protected Sub FlexGridsShowToolTips(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Für die FlexGrids gibt es eine neue, ausgereifte Möglichkeit, Tooltipps bereitzuhalten.
        ' Anstatt jede Zelle mit einem ToolTipp zu belegen ...
        ' ... wird nur die Überschrift gelesen ...
        ' ... zur gleichen Datenstruktur werden die (oder der) ToolTipp für eine im FlexGrid ausstehende Spalte hinzugefügt ...
        ' ... Multiline-Tooltipps sind möglich, indem eine Zelle mit mehr als einer Spalte als Überschrift funktioniert.
        ' Felder erhalten in MouseCol die Spaltennumer. Ist hier ein Wert größer -1 eingestellt, wird der Tooltipp gezeigt

        Dim Shown As Boolean = False
        If _ToolTipsActive Then
            ' The sender is a grid, because this handler is attached only to the MouseMove event
            ' of grids.
            Dim FG As C1.Win.C1FlexGrid.C1FlexGrid = sender
            Dim MCol As Integer = FG.MouseCol
            Dim MRow As Integer = FG.MouseRow
            If MCol > -1 AndAlso MRow = 0 Then
                Dim TiSet() As String = TooltipManager.GetToolTipOfFlexGrid(FG)
                If TiSet IsNot Nothing Then
                    If MCol < TiSet.Length Then
                        ' Assigning the grid's tooltip on every mouse move over the header keeps
                        ' the text in step with the column under the cursor.
                        ToolTip.SetToolTip(FG, TiSet(MCol))
                        Shown = True
                    End If
                End If
            End If
            If Shown = False Then

                ToolTip.Hide()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the new name and applies it with force to all open forms, so forms that already had
    ''' the theme are themed again as well.
    ''' </summary>
    Protected Sub ThemeController_ApplicationThemeChanged(e As C1.Win.C1Themes.ThemeEventArgs) Handles ThemeController.ApplicationThemeChanged
        _ThemeName = e.ThemeName
        SetVisualStyle(_ThemeName, False, True)
    End Sub

    ''' <summary>
    ''' Runs once, after the form is first shown. It asks each CCBaseControl in the tree to set its
    ''' tooltips, applies high-DPI scaling when the auto-resizing flag is set, and closes any wait
    ''' message started during construction or loading.
    ''' </summary>
    Private Sub ccBaseRibbonForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' hier erfolgt die Abstimmung der Tooltippversorgung zum Design
        For Each Ctl As Control In Controls
            AddToolTipps(Ctl)
        Next

        If HighDpiAutoResizing.IsHighDPIAutoResizingFlagSet Then DoHighResolutionScaling(Me.Controls)
        HideWaitMessage()


    End Sub

    ''' <summary>
    ''' Depth-first: a control sets its own tooltips before its children are visited.
    ''' </summary>
    Private Sub AddToolTipps(Control As Control)
        Dim Dummy As CCBaseControl = TryCast(Control, CCBaseControl)
        If Dummy IsNot Nothing Then Dummy.SetToolTipps()

        If Control.HasChildren Then
            For Each Ctl As Control In Control.Controls
                AddToolTipps(Ctl)
            Next
        End If
    End Sub
    ''' <summary>
    ''' A plain function, not an override, and not wired to key handling in this class. It returns
    ''' True when it handled the key. Alt+F11 shows the name of the control under the cursor in the
    ''' caption for three seconds, F10 creates the documenter, Shift+F1 toggles tooltips and Alt+F1
    ''' shows the hovered element's tooltip. F1 and F12 go to the help processor, F2 to F9 show the
    ''' key list, and every other key goes to the base ProcessCmdKey.
    ''' </summary>
    Protected Function ProcessSpecialKeys(ByRef Message As Message, KeyData As Keys) As Boolean
        ' Hier werden standardisierende Funktionen aufgerufen, die als Funktionstaste 
        ' sowohl die Grundbestandteile als auch die AddIns mit Funktionstasten versorgen
        '   [ALT] F1 ruft die Daten aus dem ToolTipp.Text  auf
        '   F2 bis F9 gerade für spätere Erweiterungen reserviert
        Dim InformationText As String = ""
        InformationText = "Diese Funktionstaste wird zurzeit nicht unterstützt." & vbCrLf & vbCrLf & vbCrLf
        InformationText &= "Liste der hinterlegten Funktionstasten:" & vbCrLf & vbCrLf
        InformationText &= "F1" & vbCrLf & "  Hilfeaufruf" & vbCrLf & vbCrLf
        InformationText &= "F10" & vbCrLf & "   Aufruf des Smart-Documenters" & vbCrLf & vbCrLf
        InformationText &= "[ALT] F1" & vbCrLf & "   Anzeige des Tooltipps als Programmmeldung" & vbCrLf & vbCrLf
        InformationText &= "[ALT] F11" & vbCrLf & "   Anzeige des internen Namens des Steuerelements unter dem Mauszeiger" & vbCrLf & vbCrLf
        InformationText &= "[Strg] bei Öffnen eines Fensters" & vbCrLf & "   Startet das Fenster in der Originalgröße" & vbCrLf & vbCrLf

        ' Key combinations are compared exactly, so Alt+Shift+F11, for example, does not match
        ' here.
        If KeyData = (Keys.F11 Or Keys.Alt) Then
            ' Fenstertitel=Clientnamen des Steuerelements unter der Maus einsetzen
            Dim Backup_Text As String = Me.Text
            ' The caption is restored afterwards from the saved text.
            Me.Text = CursorTools.GetNameOfControlAtPosition(Me, Cursor.Position, Nothing)
            Application.DoEvents()
            ' The UI thread sleeps one second three times, about three seconds in all, and
            ' DoEvents between the sleeps keeps the caption painted. Input is processed during the
            ' wait as well.
            For K As Integer = 1 To 3
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()
            Next
            Me.Text = Backup_Text
            Return True
        End If

        If KeyData = Keys.F10 Then
            ' Aufruf des Smartdocumenters
            Dim SmartDoc As New ccSmartDocumenter(Me)
            Return True
        End If
        If KeyData = (Keys.F1 Or Keys.Shift) Then
            ToolTipsActive = Not (ToolTipsActive)
            Return True
        End If

        If KeyData = (Keys.F1 Or Keys.Alt) Then
            ' Anzeige des ToolTipps als Meldung in feinerer Auflösung

            If TooltipManager IsNot Nothing Then
                Dim Header As String = "keine Hinweise verfügbar"
                Dim NewElement As Object = Nothing
                ' NewElement is read after this call. The element is tried as Control, then
                ' RibbonItem, RibbonTab, RibbonGroup and InputComponent. The header keeps its
                ' default text when none of them matches.
                Dim ElementName As String = CursorTools.GetNameOfControlAtPosition(Me, Cursor.Position, NewElement)
                Dim RibbonElement As Control = TryCast(NewElement, Control)
                If RibbonElement IsNot Nothing Then
                    ' Control isoliert abgearbeitet
                    Header = TooltipManager.GetToolTip(RibbonElement, TooltipSource.TooltipManager)

                Else
                    Dim NewRibbonElement As C1.Win.Ribbon.RibbonItem = TryCast(NewElement, C1.Win.Ribbon.RibbonItem)
                    If NewRibbonElement IsNot Nothing Then
                        ' ribbonElement isoliert abgearbeitet
                        Header = TooltipManager.GetToolTip(NewRibbonElement, TooltipSource.TooltipManager)
                    Else
                        Dim NewRibbonTab As C1.Win.Ribbon.RibbonTab = TryCast(NewElement, C1.Win.Ribbon.RibbonTab)
                        If NewRibbonTab IsNot Nothing Then
                            ' ribbonElement isoliert abgearbeitet
                            Header = TooltipManager.GetToolTip(NewRibbonTab, TooltipSource.TooltipManager)
                        Else
                            Dim NewRibbonGroup As C1.Win.Ribbon.RibbonGroup = TryCast(NewElement, C1.Win.Ribbon.RibbonGroup)
                            If NewRibbonGroup IsNot Nothing Then
                                ' ribbonElement isoliert abgearbeitet
                                Header = TooltipManager.GetToolTip(NewRibbonGroup, TooltipSource.TooltipManager, False)
                            Else
                                Dim InputElement As C1.Win.C1InputPanel.InputComponent = TryCast(NewElement, C1.Win.C1InputPanel.InputComponent)
                                If InputElement IsNot Nothing Then
                                    Header = TooltipManager.GetToolTip(InputElement, TooltipSource.TooltipManager)
                                End If

                            End If
                        End If
                    End If

                End If

                ' The message is shown even when nothing was found, with the default header text.
                MSGBox(Header, MsgBoxStyle.Information, "Hinweise zur Bedienung")
            End If
            Return True
        End If

        ' The help processor is asked first, with the flag telling it whether F12 was pressed. If
        ' it declines, the key goes to the base ProcessCmdKey.
        If KeyData = Keys.F1 OrElse KeyData = Keys.F12 Then
            ' 11.6.19 als Methode ausgelagert
            If HelpProcessor.ProcessHelpOnActiveElribexControl(Me, KeyData = Keys.F12) Then
                Return True
            End If

            Return MyBase.ProcessCmdKey(Message, KeyData)
        End If

        ' Each of F2 to F9 shows the key list and then, like any unhandled key, falls through to
        ' base processing. Modifier variants of these keys do not match.
        If KeyData = Keys.F2 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F3 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F4 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F5 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F6 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F7 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F8 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        If KeyData = Keys.F9 Then MSGBox(InformationText, MsgBoxStyle.Information, "Hinweise zur Bedienung")
        Return MyBase.ProcessCmdKey(Message, KeyData)

    End Function


    ''' <summary>
    ''' Builds one SetToolTip line for every named control except split containers, recursing into
    ''' children. Only the outermost call touches the clipboard, which it clears even when the list
    ''' is empty. Not called in this class.
    ''' </summary>
    Private Function CopyListOfToolTipSettingToClipboard(Controls As Control.ControlCollection, Optional RecursiveCall As Boolean = False) As String
        ' Obsolet. Funktionsweise wird in TooltipManagement integriert
        Dim Result As String = ""
        For Each C As Control In Controls
            Dim CtlType As String = C.GetType.ToString
            Select Case CtlType
                Case "C1.Win.C1SplitContainer.C1SplitContainer"

                Case Else
                    If C.Name <> "" Then
                        Result &= "SetToolTip(" & C.Name & ", """")" & vbCrLf
                    End If
            End Select
            If C.HasChildren Then Result &= CopyListOfToolTipSettingToClipboard(C.Controls, True)
        Next
        If RecursiveCall = False Then
            Clipboard.Clear()
            If Not String.IsNullOrEmpty(Result) Then
                Clipboard.SetText(Result)
            End If

        End If
        Return Result
    End Function

    ''' <summary>
    ''' Forwards to the manager with a fixed label and the tooltip component's ToString text. Not
    ''' called in this class.
    ''' </summary>
    Private Sub CopyToolTipsToClipboard()
        ' Macht sich die fertigen Codierung und die alternativen ToolTip-Teste zunutze. 
        ' Die Anwendung soll während der Entwicklungsphase von Tooltips angewendet werden. In der Release-Anwendung soll er nicht mehr
        ' verfügbar sein.
        TooltipManager.CopyToolTipsToClipboard("Obsoloter Aufruf", ToolTip.ToString)

    End Sub

    ''' <summary>
    ''' The format is top;left;height;width, followed by six fields per panel of every split
    ''' container lying directly on the form: marker, name, width, height, minimum width and minimum
    ''' height. For example, a form at top 10 and left 20, 600 high and 800 wide, with panel P1 of
    ''' width 200, height 800 and minimums 50 gives 10;20;600;800;C1SplitterPanel;P1;200;800;50;50.
    ''' </summary>
    Private Function CompileWindowSizeSetting() As String
        ' Zusammenstellung der Einstellungen, die die Größe und die Position von Fenstern und der vorhandenen SplitterPanels zu speichern
        ' Die Einstellungen sind durch Strichpunke getrennt

        Dim Setting As String = Me.Top.ToString & ";" & Me.Left.ToString
        Setting &= ";" & Me.Height.ToString & ";" & Me.Width.ToString

        For Each Ctl In Me.Controls
            ' suche nach einem Control mit der Splitterpanel-Collection
            If TypeOf Ctl Is C1.Win.C1SplitContainer.C1SplitContainer Then
                Dim Cscontrol As C1.Win.C1SplitContainer.C1SplitContainer = CType(Ctl, C1.Win.C1SplitContainer.C1SplitContainer)
                ' durchlaufe jeden Panel
                For Each Pane In Cscontrol.Panels
                    Setting &= ";C1SplitterPanel"
                    Setting &= ";" & Pane.Name
                    Setting &= ";" & Pane.Width.ToString
                    Setting &= ";" & Pane.Height.ToString
                    Setting &= ";" & Pane.MinWidth.ToString
                    Setting &= ";" & Pane.MinHeight.ToString
                Next
            End If
        Next

        Return Setting

    End Function

    Protected Sub SaveWindowSizeToSettings()
        ' Stored with the assembly name as application and the form's Name as section, so forms
        ' with the same Name share one setting.
        SaveSetting(My.Application.Info.AssemblyName, Name, WindowSizeKey, CompileWindowSizeSetting)

    End Sub

    ''' <summary>
    ''' Reads the saved setting and falls back to the current bounds when none exists. The bounds
    ''' are applied only if they overlap the screen the form is on, so a window saved on a monitor
    ''' that is no longer present keeps its current place.
    ''' </summary>
    Protected Sub SetWindowSizeFromSettings()
        Dim OldInternalCall As Boolean = InternalCall
        InternalCall = True
        Dim Setting As String = GetSetting(My.Application.Info.AssemblyName, Name, WindowSizeKey, CompileWindowSizeSetting)
        Dim Ec() As String = Setting.Split({";"c})
        ' Fields 1 and 0 give the location and fields 3 and 2 the size. For example, 10;20;600;800
        ' gives location (20,10) and size 800x600. Val yields 0 for text that is not a number.
        Dim Rect As New Rectangle(New Point(CInt(Val(Ec(1))), CInt(Val(Ec(0)))), New Size(CInt(Val(Ec(3))), CInt(Val(Ec(2)))))
        Dim CurrentScreen As Screen = Screen.FromControl(Me)
        Dim ScreenRect As Rectangle = CurrentScreen.Bounds
        If Rect.IntersectsWith(ScreenRect) Then
            Me.DesktopBounds = Rect
        End If

        Dim ECIndex As Integer = 4
        While ECIndex < Ec.Length
            ' At a marker the index moves on to the name. A matching panel advances it four more,
            ' and the step at the end of the loop reaches the next marker. When no panel matches,
            ' only one field is stepped over, and the numbers after it are tested as markers,
            ' which they never equal.
            If Ec(ECIndex) = "C1SplitterPanel" Then
                ECIndex += 1
                Dim Pn As String = Ec(ECIndex)
                For Each Ctl As Control In Me.Controls
                    ' suche nach einem Control mit der Splitterpanel-Collection
                    If TypeOf Ctl Is C1.Win.C1SplitContainer.C1SplitContainer Then
                        Dim Cscontrol As C1.Win.C1SplitContainer.C1SplitContainer = CType(Ctl, C1.Win.C1SplitContainer.C1SplitContainer)
                        ' durchlaufe jeden Panel
                        For Each Pane In Cscontrol.Panels
                            If Pane.Name = Pn Then
                                ECIndex += 1
                                Pane.Width = CInt(Val(Ec(ECIndex)))
                                ECIndex += 1
                                Pane.Height = CInt(Val(Ec(ECIndex)))
                                ECIndex += 1
                                Pane.MinWidth = CInt(Val(Ec(ECIndex)))
                                ECIndex += 1
                                Pane.MinHeight = CInt(Val(Ec(ECIndex)))
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
            ECIndex += 1
        End While
        InternalCall = OldInternalCall

    End Sub

    ''' <summary>
    ''' Saves only in the normal window state, so maximized or minimized bounds are never stored and
    ''' the last normal setting stays.
    ''' </summary>
    Private Sub ccBaseRibbonForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If WindowState = FormWindowState.Normal Then
            ' hier anbinden die Windowsgrößen-Routine
            SaveWindowSizeToSettings()

        End If


    End Sub

    Private Sub ccBaseRibbonForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If RestoreWindowsSizeFromPreviusRun Then
            ' Holding only Control while the form loads skips the restore and keeps the size the
            ' form has at that point. Control combined with another modifier does not skip it.
            If ModifierKeys <> Keys.Control Then
                SetWindowSizeFromSettings()

            End If
        End If
    End Sub

    ''' <summary>
    ''' When FormMoveTransparent is set, a left button press in the non-client area sets opacity to
    ''' 0.5 and its release sets it back to 1. Every message, including these, is still passed on to
    ''' the base DefWndProc.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As Message)

        Select Case m.Msg
            Case WM_NCHITTEST
                Exit Select
            'grep this window left button press
            Case WM_NCLBUTTONDOWN
                If FormMoveTransparent = True Then
                    If Not (Me.Opacity = 0.5) Then
                        Me.Opacity = 0.5
                    End If
                End If

            'grep this window left button up
            Case WM_NCLBUTTONUP
                If FormMoveTransparent = True Then
                    If Not (Me.Opacity = 1) Then
                        Me.Opacity = 1
                    End If
                End If
            Case WM_DRAWCLIPBOARD
                Exit Select
            Case WM_SYSCOMMAND
                Exit Select
        End Select

        ' Messages that arrive before the window handle exists are dropped instead of being given
        ' default processing.
        If Me.IsHandleCreated Then
            MyBase.DefWndProc(m)
        End If
    End Sub

    ''' <summary>
    ''' Reuses the single Waiter, centres it on screen, and sets its text and input blocking before
    ''' starting it. A non-negative time starts timWaiter, whose Tick closes the message, so the
    ''' default of 5000 closes it after five seconds. A value of -1 keeps it until HideWaitMessage
    ''' is called. DoEvents lets the window paint before the caller continues its work.
    ''' </summary>
    Protected Sub ShowWaitMessage(Optional Message As String = "",
                                  Optional WaitingForMilliSeconds As Integer = 5000,
                                  Optional NoUserActions As Boolean = False)

        ' zeigt eine Warteanimation im Vordergrund an
        ' Wenn WaitForMilliSeconds größer als -1 ist, wird das Waitning so lange eingeblendet

        If Waiter Is Nothing Then Waiter = New WaiterMessage("", True)
        Waiter.StartPosition = FormStartPosition.CenterScreen
        Waiter.Message = Message
        Waiter.DisableUserActions = NoUserActions
        Waiter.InitWaiting()
        If WaitingForMilliSeconds > -1 Then
            timWaiter.Interval = WaitingForMilliSeconds
            timWaiter.Enabled = True
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Does nothing when no wait message exists, so the Shown handler and the timer can both call
    ''' it. The timer is stopped before the window is closed and disposed, and the field is cleared
    ''' so a later ShowWaitMessage builds a new window.
    ''' </summary>
    Protected Sub HideWaitMessage()

        If Waiter IsNot Nothing Then
            Waiter.StopWaiting()
            timWaiter.Enabled = False
            Waiter.Close()
            Waiter.Dispose()
            Waiter = Nothing
            Application.DoEvents()
        End If
    End Sub

    Private Sub timWaiter_Tick(sender As Object, e As EventArgs) Handles timWaiter.Tick
        ' One tick is enough, because HideWaitMessage also disables the timer.
        HideWaitMessage()
    End Sub

    ''' <summary>
    ''' Set by AddStatusbar; until then it is Nothing and progress reports are ignored.
    ''' </summary>
    Protected _StatusManager As ccStatusbarManager = Nothing
    Public ReadOnly Property StatusManager As ccStatusbarManager
        Get
            Return _StatusManager
        End Get

    End Property

    ''' <summary>
    ''' Passes the progress to the status bar, with level and interval moved into the manager's
    ''' argument order. It then pumps messages so the bar repaints during long work on the UI
    ''' thread. Without a status bar, or on any error, nothing is reported.
    ''' </summary>
    Protected Sub ReportProgress(Level As Integer, Text As String, ProgressValue As Integer, ProgressMin As Integer, ProgressMax As Integer, Interval As Integer)
        ' Rückmeldung über Progressbar an den Status
        Try
            If _StatusManager IsNot Nothing Then
                StatusManager.SetProgress(Text, ProgressValue, ProgressMin, ProgressMax, Level, Interval)
                Application.DoEvents()
            End If
        Catch

        End Try
    End Sub

    Protected Event MouseDownOnBorder(Sender As Object, e As EventArgs)
    Protected Event MouseUpOnBorder(Sender As Object, e As EventArgs)


End Class
