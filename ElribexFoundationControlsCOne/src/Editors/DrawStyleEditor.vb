' Dialog form that edits a DrawStyle's area hatch and colours and its line colour, width and dash
' style, with a live preview drawn on a sample polygon or polyline. The constructor and
' EditNewDrawstyle record which of the three attributes exist, keep a clone of the starting style,
' build the sub-editors and draw the previews. Each edit button opens a sub-editor, writes its
' result into the edited style and calls RefreshControls. RefreshControls redraws the preview
' through RefreshResult, then the small sample images, then lets RefreshStatus decide which inputs
' are visible. Reset and Cancel restore the kept clone, and both Cancel and Accept hide the form
' rather than close it.
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Basics
Namespace Editors
''' <summary>
''' The base form supplies SetToolTip, SetVisualStyle and ProcessSpecialKeys, which this class
''' calls.
''' </summary>
Public Class DrawStyleEditor : Inherits ccBaseRibbonForm

#Region "Fields"
    Private _DrawStyle As DrawStyle = Nothing ' Die editierte Zeichenvorlage.
    Private MemStyle As DrawStyle = Nothing ' Der originale Zustand der zu editierenden Zeichenvorlage
    ''' <summary>
    ''' Sample polygon in a 200 by 200 reference square; ScaledArea stretches it to the requested
    ''' bitmap size.
    ''' </summary>
    Private Area As List(Of System.Drawing.PointF) = Nothing
    ''' <summary>
    ''' Sample polyline in the same reference square, used for the preview only when the style has a
    ''' line but no area.
    ''' </summary>
    Private Line As List(Of System.Drawing.PointF) = Nothing
    ''' <summary>
    ''' Side length of the reference square for Area and Line, and the preview size RefreshResult
    ''' uses when no size is given.
    ''' </summary>
    Private FixedAreaEdgeWidth As Integer = 200
    Private ShowRibbon As Boolean = False
    Private HatchEditor As HatchEditor = Nothing
    Private ColorEditor As KnownColorEditor = Nothing
    ''' <summary>
    ''' The three Has flags are taken from the style when it is loaded and decide which editors
    ''' exist, which inputs are visible and what the preview draws.
    ''' </summary>
    Private HasArea As Boolean = False
    Private HasLine As Boolean = False
    Private HasText As Boolean = False
    Private LineDashEditor As LineDashEditor = Nothing
    Private LineWidthEditor As LineWidthEditor = Nothing
    Private _ShowExample As Boolean = True
    Private _ShowText As Boolean = True
#End Region
#Region "Init"
    Public Sub New(Style As DrawStyle, Optional Caption As String = "", Optional ShowRibbon As Boolean = True)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' The flags must be set before PrepareEditor and RefreshControls, since both branch on
        ' them.
        _DrawStyle = Style
        ' The clone keeps the start state that ResetToStart restores.
        MemStyle = Style.Clone
        HasArea = Not _DrawStyle.AreaAttribute Is Nothing
        HasLine = Not _DrawStyle.LineAttribute Is Nothing
        HasText = Not _DrawStyle.TextAttribute Is Nothing
        Me.ShowRibbon = ShowRibbon
        Ribbon.Visible = ShowRibbon
        SetVisualStyle("", False, True)
        ' An empty caption falls back to the default German title.
        If Caption <> "" Then
            Me.Text = Caption
        Else
            Me.Text = "Graphische Darstellungseigenschaften eines Objektes"
        End If
        SetToolTip()
        PrepareTestArea()
        PrepareTestLine()
        ' PrepareEditor must run before RefreshControls, because RefreshControls asks the hatch,
        ' dash and width editors for their sample images.
        PrepareEditor()
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Reuses the open form for another style, repeating the constructor's load sequence in the
    ''' same order but leaving caption, ribbon and tooltips unchanged.
    ''' </summary>
    Public Sub EditNewDrawstyle(D As DrawStyle)
        _DrawStyle = D
        MemStyle = D.Clone
        HasArea = Not _DrawStyle.AreaAttribute Is Nothing
        HasLine = Not _DrawStyle.LineAttribute Is Nothing
        HasText = Not _DrawStyle.TextAttribute Is Nothing
        PrepareTestArea()
        PrepareTestLine()
        PrepareEditor()
        RefreshControls()
    End Sub
#End Region
    ''' <summary>
    ''' Registers the tooltip texts for the ribbon and input controls through the base form's two-
    ''' and three-argument overloads.
    ''' </summary>
    Private Sub SetToolTip()
        MyBase.SetToolTip(ribtabDialog, "Doppelklick öffnet oder schließt die Multifuktionsleiste.")
        MyBase.SetToolTip(RibbonGroup1, "", "")
        MyBase.SetToolTip(ribbutReset, "Setzt die Veränderungen bei Fläche und Umrandung auf den Startwert zurück.")
        MyBase.SetToolTip(RibbonGroup2, "Schließen der Registerkarte.", "")
        MyBase.SetToolTip(ribbutCancel, "Schließt die Registerkarte ohne Übernahme der Veränderungen")
        MyBase.SetToolTip(ribbutAccept, "Schließt die Registerkarte mit Übernahme der Veränderungen.")
        MyBase.SetToolTip(inppanel, "")
        MyBase.SetToolTip(inpgrpResult, "Beispielhafte Darstellung des bearbeiteten Kartenthemas.")
        MyBase.SetToolTip(inpimgResult, "Darstellungsbeispiel")
        MyBase.SetToolTip(inpgrpHatchStyle, "Einstellungen zur Darstellung der Fläche des gewählten Kartenthemas.")
        MyBase.SetToolTip(inplblFillmode, "Eingabe der Schraffurart ")
        MyBase.SetToolTip(inpimgHatch, " Darstellungsbeispiel ")
        MyBase.SetToolTip(inpbutHatch, "Auswahl der Schraffur")
        MyBase.SetToolTip(inplblFillColor, "Eingabe der Schraffurfarbe")
        MyBase.SetToolTip(inpimgHatchForeColor, "Farbbeispiel")
        MyBase.SetToolTip(inpbutHatchForeColor, "Auswahl der Schraffurfarbe")
        MyBase.SetToolTip(inplblBackground, "Eingabe Hintergrundfarbe")
        MyBase.SetToolTip(inpimgHatchBackground, "Farbbeispiel")
        MyBase.SetToolTip(inpbutHatchBackgroundColor, "Auswahl der Hintergrundfarbe")
        MyBase.SetToolTip(InputGroupHeader1, "Einstellungen zur Umrandung")
        MyBase.SetToolTip(InputLabel4, "Eingabe Stiftfarbe")
        MyBase.SetToolTip(inpimgPenColor, "Farbbeispiel")
        MyBase.SetToolTip(inpbutPenColor, "Auswahl der Umrandungsfarbe")
        MyBase.SetToolTip(InputLabel5, "Eingabe Linienstärke")
        MyBase.SetToolTip(inpimgPenThickness, "Beispiel für Linienstärke")
        MyBase.SetToolTip(inpbutPenThickness, "Auswahl der Linienstärke")
        MyBase.SetToolTip(InputLabel6, "Eingabe Linienart")
        MyBase.SetToolTip(inpimgPenDashStyle, "Beispiel für Linienart")
        MyBase.SetToolTip(inpbutDashStyle, "Auswahl der Linienart")
        MyBase.SetToolTip(inpgrpText, "")
        MyBase.SetToolTip(tolBar, "")
        MyBase.SetToolTip(C1Ribbon1, "")
        MyBase.SetToolTip(RibbonApplicationMenu1, "")
        MyBase.SetToolTip(RibbonBottomToolBar1, "")
        MyBase.SetToolTip(RibbonConfigToolBar1, "")
        MyBase.SetToolTip(RibbonQat1, "")
        MyBase.SetToolTip(RibbonTopToolBar1, "")
        MyBase.SetToolTip(conMain, "")
        MyBase.SetToolTip(panContent, "")
        MyBase.SetToolTip(inpgrpText, "")
    End Sub
    ''' <summary>
    ''' Redraws the large preview first, then the small samples of the hatch, colours, dash and
    ''' width, and finally updates visibility. Area samples are drawn only with an area and line
    ''' samples only with a line, so the matching editors are never touched when they were not
    ''' created.
    ''' </summary>
    Private Sub RefreshControls()
        RefreshResult()
        If HasArea Then
            With inpimgHatch
                .Image = HatchEditor.GetImageOfSelectedItem(New System.Drawing.Size(.Width, .Height))
            End With
            With inpimgHatchBackground
                .Image = ImageTools.GetColorImage(_DrawStyle.AreaAttribute.BackColor, .Width, .Height, False)
            End With
            With inpimgHatchForeColor
                .Image = ImageTools.GetColorImage(_DrawStyle.AreaAttribute.ForeColor, .Width, .Height, False)
            End With
        End If
        If HasLine Then
            With inpimgPenColor
                .Image = ImageTools.GetColorImage(_DrawStyle.LineAttribute.Color, .Width, .Height, False)
            End With
            With inpimgPenDashStyle
                .Image = LineDashEditor.GetImageOfSelectedItem(New System.Drawing.Size(.Width, .Height))
            End With
            With inpimgPenThickness
                .Image = LineWidthEditor.GetImageOfSelectedItem(New System.Drawing.Size(.Width, .Height))
            End With
        End If
        RefreshStatus()
    End Sub
    Private Sub RefreshStatus()
        Dim V As C1.Win.C1InputPanel.Visibility = C1.Win.C1InputPanel.Visibility.Visible
        ' IIf returns Object, hence the CType back to Visibility. Area inputs collapse when the
        ' style has no area attribute.
        V = CType(IIf(HasArea, C1.Win.C1InputPanel.Visibility.Visible, C1.Win.C1InputPanel.Visibility.Collapsed), C1.Win.C1InputPanel.Visibility)
        inpbutHatch.Visibility = V
        inpbutHatchBackgroundColor.Visibility = V
        inpbutHatchForeColor.Visibility = V
        inpgrpHatchStyle.Visibility = V
        inplblBackground.Visibility = V
        inplblFillColor.Visibility = V
        inplblFillmode.Visibility = V
        inpimgHatch.Visibility = V
        ' The same rule applies to the outline inputs, driven by HasLine.
        V = CType(IIf(HasLine, C1.Win.C1InputPanel.Visibility.Visible, C1.Win.C1InputPanel.Visibility.Collapsed), C1.Win.C1InputPanel.Visibility)
        InputGroupHeader1.Visibility = V
        InputLabel4.Visibility = V
        inpimgPenColor.Visibility = V
        inpbutPenColor.Visibility = V
        InputLabel5.Visibility = V
        inpimgPenThickness.Visibility = V
        inpbutPenThickness.Visibility = V
        InputLabel6.Visibility = V
        inpimgPenDashStyle.Visibility = V
        inpbutDashStyle.Visibility = V
        ' The text group shows only when ShowText is set and the style has a text attribute.
        If ShowText Then
            V = CType(IIf(HasText, C1.Win.C1InputPanel.Visibility.Visible, C1.Win.C1InputPanel.Visibility.Collapsed), C1.Win.C1InputPanel.Visibility)
            inpgrpText.Visibility = V
        Else
            inpgrpText.Visibility = C1.Win.C1InputPanel.Visibility.Collapsed
        End If
        ' Hiding the example collapses both the group and its image, while showing it again only
        ' makes the group visible.
        If ShowExample Then
            inpgrpResult.Visibility = C1.Win.C1InputPanel.Visibility.Visible
        Else
            inpgrpResult.Visibility = C1.Win.C1InputPanel.Visibility.Collapsed
            inpimgResult.Visibility = C1.Win.C1InputPanel.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' Open polyline of nine points. The first eight match Area, but the path is not closed back to
    ''' its start.
    ''' </summary>
    Private Sub PrepareTestLine()
        Line = New List(Of System.Drawing.PointF)
        Dim P As New System.Drawing.PointF
        P = New System.Drawing.PointF(20, 100)
        Line.Add(P)
        P = New System.Drawing.PointF(50, 70)
        Line.Add(P)
        P = New System.Drawing.PointF(80, 60)
        Line.Add(P)
        P = New System.Drawing.PointF(100, 30)
        Line.Add(P)
        P = New System.Drawing.PointF(130, 35)
        Line.Add(P)
        P = New System.Drawing.PointF(180, 110)
        Line.Add(P)
        P = New System.Drawing.PointF(160, 140)
        Line.Add(P)
        P = New System.Drawing.PointF(113, 100)
        Line.Add(P)

        P = New System.Drawing.PointF(90, 160)
        Line.Add(P)


    End Sub
    ''' <summary>
    ''' Ten points, where the last repeats the first (20,100) so the outline closes. All coordinates
    ''' stay within 0 to 200, the reference square.
    ''' </summary>
    Private Sub PrepareTestArea()
        Area = New List(Of System.Drawing.PointF)
        Dim P As New System.Drawing.PointF
        P = New System.Drawing.PointF(20, 100)
        Area.Add(P)
        P = New System.Drawing.PointF(50, 70)
        Area.Add(P)
        P = New System.Drawing.PointF(80, 60)
        Area.Add(P)
        P = New System.Drawing.PointF(100, 30)
        Area.Add(P)
        P = New System.Drawing.PointF(130, 35)
        Area.Add(P)
        P = New System.Drawing.PointF(180, 110)
        Area.Add(P)
        P = New System.Drawing.PointF(160, 140)
        Area.Add(P)
        P = New System.Drawing.PointF(113, 100)
        Area.Add(P)

        P = New System.Drawing.PointF(90, 160)
        Area.Add(P)
        P = New System.Drawing.PointF(20, 100)
        Area.Add(P)
    End Sub
    ''' <summary>
    ''' Scales each point by Size / 200 on each axis. For example, Size 100 by 50 gives ScaleX 0.5
    ''' and ScaleY 0.25, so (180,110) becomes (90, 27.5). PointF is a structure, so writing into
    ''' Ziel leaves Line unchanged.
    ''' </summary>
    Private Function ScaledLine(ScaleSize As System.Drawing.Size) As System.Drawing.PointF()
        Dim ScaleX As Single = ScaleSize.Width / FixedAreaEdgeWidth
        Dim ScaleY As Single = ScaleSize.Height / FixedAreaEdgeWidth
        Dim Ref As System.Drawing.PointF() = Line.ToArray
        Dim Ziel As System.Drawing.PointF() = Line.ToArray
        For Counter As Integer = 0 To Ref.Count - 1
            Ziel(Counter).X = Ref(Counter).X * ScaleX
            Ziel(Counter).Y = Ref(Counter).Y * ScaleY
        Next
        Return Ziel
    End Function
    ''' <summary>
    ''' Same scaling as ScaledLine, applied to the closed Area points.
    ''' </summary>
    Private Function ScaledArea(ScaleSize As System.Drawing.Size) As System.Drawing.PointF()
        Dim ScaleX As Single = ScaleSize.Width / FixedAreaEdgeWidth
        Dim ScaleY As Single = ScaleSize.Height / FixedAreaEdgeWidth
        Dim Ref As System.Drawing.PointF() = Area.ToArray
        Dim Ziel As System.Drawing.PointF() = Area.ToArray
        For Counter As Integer = 0 To Ref.Count - 1
            Ziel(Counter).X = Ref(Counter).X * ScaleX
            Ziel(Counter).Y = Ref(Counter).Y * ScaleY

        Next
        Return Ziel
    End Function
    ''' <summary>
    ''' Called again by EditNewDrawstyle and ResetToStart, so the editors are rebuilt from the
    ''' current style's values each time.
    ''' </summary>
    Private Sub PrepareEditor()
        If HasArea Then
            ' The hatch editor exists only for styles with an area, matching the HasArea guard in
            ' RefreshControls.
            HatchEditor = New HatchEditor(_DrawStyle.AreaAttribute.HatchStyle, "")
        End If
        ' One colour editor is shared by the area fore and back colour buttons and the pen colour
        ' button; each click seeds it with the current colour first.
        ColorEditor = New KnownColorEditor(CType(0, System.Drawing.KnownColor), "", False)
        ' The dash and width editors exist only when the style has a line and start at its values.
        ' The sample images in RefreshControls show the editor's selection.
        If HasLine Then
            LineDashEditor = New LineDashEditor(_DrawStyle.LineAttribute.DashStyle)
            LineWidthEditor = New LineWidthEditor(_DrawStyle.LineAttribute.Width, "")
        End If
    End Sub
#Region "Properties"
    ''' <summary>
    ''' Renders the current style at any size. It also replaces the on-form preview image with that
    ''' bitmap, since RefreshResult always assigns it.
    ''' </summary>
    Public Function Example(Size As System.Drawing.Size) As System.Drawing.Bitmap
        Return RefreshResult(Size)
    End Function
    ''' <summary>
    ''' Setting either flag reapplies visibility at once through RefreshStatus.
    ''' </summary>
    Public Property ShowExample As Boolean
        Get
            Return _ShowExample
        End Get
        Set(value As Boolean)
            _ShowExample = value
            RefreshStatus()
        End Set
    End Property
    Public Property ShowText As Boolean
        Get
            Return _ShowText
        End Get
        Set(value As Boolean)
            _ShowText = value
            RefreshStatus()
        End Set
    End Property
#End Region
#Region "Output"
    ''' <summary>
    ''' Size = Nothing compares against the default 0 by 0 size, so an omitted or zero size becomes
    ''' 200 by 200. The area is filled first and its outline drawn over it; without an area, the
    ''' line style is drawn along the open sample polyline instead.
    ''' </summary>
    Private Function RefreshResult(Optional Size As System.Drawing.Size = Nothing) As System.Drawing.Bitmap
        If Size = Nothing Then
            Size = New System.Drawing.Size(FixedAreaEdgeWidth, FixedAreaEdgeWidth)
        End If
        Dim B As New System.Drawing.Bitmap(Size.Width, Size.Height)
        Dim G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(B)
        G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        If HasArea Then
            '' Wir müssen ein Bild malen lassen. Dazu zunächst die Fläche aufspannen.
            Dim SBrush As System.Drawing.Brush
            ' HatchStyle 0 is Horizontal, which inpbutHatch_Click uses as the no-hatch marker.
            ' Such styles are filled solid with ForeColor, and any other value gets a hatch of
            ' ForeColor on BackColor.
            If _DrawStyle.AreaAttribute.HatchStyle <> 0 Then
                SBrush = New System.Drawing.Drawing2D.HatchBrush(_DrawStyle.AreaAttribute.HatchStyle, _DrawStyle.AreaAttribute.ForeColor, _DrawStyle.AreaAttribute.BackColor)
            Else
                SBrush = New System.Drawing.SolidBrush(_DrawStyle.AreaAttribute.ForeColor)
            End If
            G.FillPolygon(SBrush, ScaledArea(Size))
            If HasLine Then
                ' The stored width is turned into an integer pen width through EnumWrapper and the
                ' DrawingLineWidth type.
                Dim LineWidth As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _DrawStyle.LineAttribute.Width)
                Dim Stift As New System.Drawing.Pen(_DrawStyle.LineAttribute.Color, LineWidth)
                Stift.DashStyle = _DrawStyle.LineAttribute.DashStyle
                G.DrawPolygon(Stift, ScaledArea(Size))
            End If
        Else
            If HasLine Then
                Dim LineWidth As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _DrawStyle.LineAttribute.Width)
                Dim Stift As New System.Drawing.Pen(_DrawStyle.LineAttribute.Color, LineWidth)
                Stift.DashStyle = _DrawStyle.LineAttribute.DashStyle
                Stift.StartCap = System.Drawing.Drawing2D.LineCap.Custom
                ' The diamond end cap marks where the sample line ends.
                Stift.EndCap = System.Drawing.Drawing2D.LineCap.DiamondAnchor
                Dim LinePath As New System.Drawing.Drawing2D.GraphicsPath
                LinePath.AddLines(ScaledLine(Size))
                G.DrawPath(Stift, LinePath)
            End If
        End If
        If HasText Then

        End If
        ' The same bitmap is shown in the form and returned to the caller.
        inpimgResult.Image = B
        Return B
    End Function
#End Region
    ''' <summary>
    ''' The hatch editor offers NoFill, which the style stores as Horizontal. For example, a style
    ''' holding Horizontal opens with NoFill selected, and choosing NoFill writes Horizontal back,
    ''' which RefreshResult then fills solid.
    ''' </summary>
    Private Sub inpbutHatch_Click(sender As System.Object, e As System.EventArgs) Handles inpbutHatch.Click
        If _DrawStyle.AreaAttribute.HatchStyle = System.Drawing.Drawing2D.HatchStyle.Horizontal Then
            HatchEditor.FillMode = DotNetEnums.ccHatchStyle.NoFill
        Else
            HatchEditor.FillMode = _DrawStyle.AreaAttribute.HatchStyle
        End If
        HatchEditor.ShowDialog()
        If HatchEditor.FillMode = DotNetEnums.ccHatchStyle.NoFill Then
            _DrawStyle.AreaAttribute.HatchStyle = System.Drawing.Drawing2D.HatchStyle.Horizontal
        Else
            _DrawStyle.AreaAttribute.HatchStyle = HatchEditor.FillMode
        End If
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Whatever colour the editor holds when its dialog closes is written into the area's fore
    ''' colour, and then the previews are redrawn.
    ''' </summary>
    Private Sub inpbutHatchForeColor_Click(sender As System.Object, e As System.EventArgs) Handles inpbutHatchForeColor.Click
        ColorEditor.Color = _DrawStyle.AreaAttribute.ForeColor
        ColorEditor.ShowDialog()
        _DrawStyle.AreaAttribute.ForeColor = ColorEditor.Color
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Same pattern for the area's back colour, which shows only in hatched fills.
    ''' </summary>
    Private Sub inpbutHatchBackgroundColor_Click(sender As System.Object, e As System.EventArgs) Handles inpbutHatchBackgroundColor.Click
        ColorEditor.Color = _DrawStyle.AreaAttribute.BackColor
        ColorEditor.ShowDialog()
        _DrawStyle.AreaAttribute.BackColor = ColorEditor.Color
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Returns the style as edited. After Reset or Cancel, this is the clone made from the start
    ''' state.
    ''' </summary>
    Public ReadOnly Property DrawStyle As DrawStyle
        Get
            Return _DrawStyle
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as the area colours, applied to the line colour.
    ''' </summary>
    Private Sub inpbutPenColor_Click(sender As System.Object, e As System.EventArgs) Handles inpbutPenColor.Click
        ColorEditor.Color = _DrawStyle.LineAttribute.Color
        ColorEditor.ShowDialog()
        _DrawStyle.LineAttribute.Color = ColorEditor.Color
        RefreshControls()
    End Sub
    ''' <summary>
    ''' The width editor keeps its selection between openings because PrepareEditor seeded it from
    ''' the style; its selection is written back after the dialog closes.
    ''' </summary>
    Private Sub inpbutPenThickness_Click(sender As System.Object, e As System.EventArgs) Handles inpbutPenThickness.Click
        LineWidthEditor.ShowDialog()
        _DrawStyle.LineAttribute.Width = LineWidthEditor.SelectedItem
        RefreshControls()
    End Sub
    ''' <summary>
    ''' The dash editor works like the width editor and writes its selection into the line's dash
    ''' style.
    ''' </summary>
    Private Sub inpbutDashStyle_Click(sender As System.Object, e As System.EventArgs) Handles inpbutDashStyle.Click
        LineDashEditor.ShowDialog()
        _DrawStyle.LineAttribute.DashStyle = LineDashEditor.SelectedItem
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Keyboard command handling is passed entirely to the base form's ProcessSpecialKeys.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, KeyData As System.Windows.Forms.Keys) As Boolean
        Return ProcessSpecialKeys(Message, KeyData)
    End Function
    Private Sub ribbutReset_Click(sender As System.Object, e As System.EventArgs) Handles ribbutReset.Click
        ResetToStart()
    End Sub
    ''' <summary>
    ''' Replaces the edited style with a fresh clone, so MemStyle stays intact for later resets. It
    ''' then rebuilds the editors so their selections match the restored values before redrawing.
    ''' </summary>
    Private Sub ResetToStart()
        _DrawStyle = MemStyle.Clone
        PrepareEditor()
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Discards the edits by restoring the start state, then hides the form so it can be shown
    ''' again or reused via EditNewDrawstyle.
    ''' </summary>
    Private Sub ribbutCancel_Click(sender As System.Object, e As System.EventArgs) Handles ribbutCancel.Click
        ResetToStart()
        Me.Hide()
    End Sub
    ''' <summary>
    ''' The edits are already in the edited style, so accepting only needs to hide the form.
    ''' </summary>
    Private Sub ribbutAccept_Click(sender As System.Object, e As System.EventArgs) Handles ribbutAccept.Click
        Me.Hide()
    End Sub
End Class
End Namespace
