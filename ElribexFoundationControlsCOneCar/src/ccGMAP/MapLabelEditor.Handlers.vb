' Event handlers and the Label property of the map label editor form, which edits a map label's
' box, text, symbol and picture styling through private fields. Each control handler copies its
' control's new value into one of those fields and then calls RefreshControls. Handlers fired by
' value or check changes do nothing while InternalCall is set. Button handlers open a dialog
' editor that is created on first use and reused afterwards, so ColorEditor, LineWidthEditor and
' LineDashEditor are shared by several buttons and are set up again before each showing. Reading
' Label writes every field back into CurrentLabel's style, so the label matches the editor state
' only as of the moment it is read.
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.Controls.COne.Editors
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing

Imports C1.Win.C1SplitContainer
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Command
Imports C1.Win.C1Input

Namespace ccGMAP
Partial Public Class MapLabelEditor
    Inherits ccBaseRibbonForm

#Region " Eigenschaften "

    ''' <summary>
    ''' Each read rebuilds the whole style from the editor fields, with new brushes and pens, and
    ''' returns the CurrentLabel object itself. Writing hands the label to NewLabel.
    ''' </summary>
    Public Overloads Property Label() As Elribex.Foundation.Cartographics.MapLabeling.MapLabel
        Get
            ' With hatching, the box brush uses both the foreground and background colours.
            ' Without it, only BoxForegroundColor fills a solid brush and BoxBackgroundColor is
            ' not used.
            If BoxIsHatched Then
                CurrentLabel.Style.Box.FillBrush = New Drawing2D.HatchBrush(BoxHatchstyle, BoxForegroundColor, BoxBackgroundColor)
            Else
                CurrentLabel.Style.Box.FillBrush = New SolidBrush(BoxForegroundColor)
            End If

            ' The dash style is set on the new pen before it is assigned, so colour, width and
            ' line style reach the box outline together.
            Dim Pen As New System.Drawing.Pen(BoxFrameColor, BoxFrameWidth)
            Pen.DashStyle = BoxFrameLineStyle
            CurrentLabel.Style.Box.OutlinePen = Pen

            CurrentLabel.Style.Box.Adjustment = BoxCompass
            CurrentLabel.Style.Box.FrameRadius = BoxFrameRadius

            CurrentLabel.Text = BoxText
            CurrentLabel.Style.Label.Font = BoxFont
            CurrentLabel.Style.Label.FillBrush = New SolidBrush(BoxTextColor)
            CurrentLabel.Style.Label.AlignHorizontal = BoxTextAlignHorizontal
            CurrentLabel.Style.Label.AlignVertical = BoxTextAlignVertical

            CurrentLabel.Style.Box.Shape = BoxShape
            CurrentLabel.Style.Box.Outline = BoxDoOutline
            CurrentLabel.Style.Box.Fill = BoxDoFill
            CurrentLabel.Style.Shift = BoxShift
            CurrentLabel.Style.DrawLineFromMarkerToBox = BoxJoinSymbol

            CurrentLabel.Style.Symbol.VectorShape = SymbolShape
            CurrentLabel.Style.Symbol.Fontname = SymbolFontname
            CurrentLabel.Style.Symbol.Fontstyle = SymbolFontStyle
            CurrentLabel.Style.Symbol.SymbolText = SymbolCharacter
            ' The symbol is sized as a square with SymbolSize on both axes, so a SymbolSize of 12
            ' gives a 12 by 12 size.
            CurrentLabel.Style.Symbol.Size = New SizeF(SymbolSize, SymbolSize)
            CurrentLabel.Style.Symbol.FillBrush = New SolidBrush(SymbolFillColor)
            CurrentLabel.Style.Symbol.OutlinePen = New Pen(SymbolOutlineColor, SymbolOutlineWidth)
            CurrentLabel.Style.Symbol.OutlinePen.DashStyle = SymbolOutlineLineStyle
            CurrentLabel.Style.Symbol.RotationAngle = SymbolRotation

            CurrentLabel.Style.Symbol.Outline = SymbolDoOutline
            CurrentLabel.Style.Symbol.Fill = SymbolDoFill

            ' The shift values are copied as stored. The Y sign flip already happened when the
            ' controls were read in inpnumSymbolShiftX_ValueChanged.
            CurrentLabel.Style.Symbol.Shift = New PointF(SymbolShiftX, SymbolShiftY)

            CurrentLabel.Style.Picture.Filename = PictureFilename
            CurrentLabel.Style.Picture.Size = New SizeF(PictureSizeX, PictureSizeY)
            CurrentLabel.Style.Picture.Shift = New PointF(PictureShiftX, PictureShiftY)
            CurrentLabel.Style.Picture.TransparencyColor = PictureTransparentColor
            CurrentLabel.Style.Picture.OutlinePen = New Pen(PictureOutlineColor, PictureOutlineWidth)
            CurrentLabel.Style.Picture.OutlinePen.DashStyle = PictureOutlineLineStyle
            CurrentLabel.Style.Picture.RotationAngle = PictureRotation

            CurrentLabel.Style.Picture.Outline = PictureDoOutline
            CurrentLabel.Style.Picture.Draw = PictureDoDraw
            CurrentLabel.Style.Picture.MakeTransparent = PictureDoTransparency

            ' Both rendering fields are reset after the style is rewritten, so no symbol path or
            ' bitmap set before this read stays attached to the returned label.
            CurrentLabel.Rendering.SymbolPath = Nothing
            CurrentLabel.Rendering.PictureBMP = Nothing

            Return CurrentLabel
        End Get
        Set(ByVal value As Elribex.Foundation.Cartographics.MapLabeling.MapLabel)
            NewLabel(value)
        End Set
    End Property

#End Region

#Region " Controls "

    ''' <summary>
    ''' All colour buttons follow this pattern. The single ColorEditor is created on the first
    ''' click, and its title and colour are then set from the field being edited, because the same
    ''' instance may have served another button before. The field changes only on OK; on cancel
    ''' nothing is stored and RefreshControls is not called.
    ''' </summary>
    Private Sub inpbutHatchForeColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutHatchForeColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe"
        ColorEditor.Color = BoxForegroundColor
        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            BoxForegroundColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub
    ''' <summary>
    ''' Edits BoxBackgroundColor, which the Label getter uses only while BoxIsHatched is True.
    ''' </summary>
    Private Sub inpbutHatchBackgroundColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutHatchBackgroundColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe der Schraffur"
        ColorEditor.Color = BoxBackgroundColor
        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            BoxBackgroundColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub
    ''' <summary>
    ''' On OK the dialog may return Nothing for Hatch. That turns BoxIsHatched off and leaves the
    ''' previous BoxHatchstyle in place. Any other result stores the chosen style and turns hatching
    ''' on.
    ''' </summary>
    Private Sub inpbutHatch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutHatch.Click
        If HatchEditor Is Nothing Then HatchEditor = New Elribex.Foundation.Controls.COne.Editors.HatchEditor(Drawing2D.HatchStyle.Cross, "")
        HatchEditor.Text = "Schraffur"
        HatchEditor.Hatch = BoxHatchstyle
        If Windows.Forms.DialogResult.OK = HatchEditor.ShowDialog Then
            If HatchEditor.Hatch Is Nothing Then
                BoxIsHatched = False
            Else
                BoxIsHatched = True
                BoxHatchstyle = HatchEditor.Hatch
            End If
            RefreshControls()
        End If
    End Sub
    Private Sub inpbutPenColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPenColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe der Umrandung"
        ColorEditor.Color = BoxFrameColor
        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            BoxFrameColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub
    ''' <summary>
    ''' BoxFrameWidth is a plain number, while LineWidthEditor works with DrawingLineWidth members.
    ''' The handler therefore converts in both directions through
    ''' EnumWrapper.GetIntegerNumberInName.
    ''' </summary>
    Private Sub inpbutPenThickness_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPenThickness.Click
        ' Starts at the enum's zero value. If no member maps to BoxFrameWidth, the loop leaves it
        ' there and the editor opens on that member.
        Dim Thickness As New DrawingLineWidth

        ' The constructor argument matters only when the editor is first created; later clicks
        ' reuse the instance and rely on SelectedItem being set below.
        If LineWidthEditor Is Nothing Then LineWidthEditor = New Elribex.Foundation.Controls.COne.Editors.LineWidthEditor(Thickness, "Liniendicke")
        ' Members are scanned in EnumWrapper.IndexArray order, and the scan stops at the first one
        ' whose integer equals BoxFrameWidth, so if two members map to the same number the earlier
        ' one wins.
        For Each EnumMember As Integer In Basics.EnumWrapper.IndexArray(GetType(Basics.DrawingLineWidth))
            If BoxFrameWidth = Basics.EnumWrapper.GetIntegerNumberInName(GetType(Basics.DrawingLineWidth), EnumMember) Then
                Thickness = EnumMember
                Exit For
            End If
        Next
        LineWidthEditor.SelectedItem = Thickness
        If Windows.Forms.DialogResult.OK = LineWidthEditor.ShowDialog Then
            ' The chosen member is turned back into its integer before storing, so BoxFrameWidth
            ' stays numeric for the Pen built in the Label getter.
            BoxFrameWidth = Basics.EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), LineWidthEditor.SelectedItem)
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' BoxFrameLineStyle seeds the shared LineDashEditor only when it is first created.
    ''' SelectedItem is set on every click because the symbol and picture buttons use the same
    ''' instance.
    ''' </summary>
    Private Sub inpbutDashStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutDashStyle.Click
        If LineDashEditor Is Nothing Then LineDashEditor = New Elribex.Foundation.Controls.COne.Editors.LineDashEditor(BoxFrameLineStyle)
        LineDashEditor.Text = "Linienart"
        LineDashEditor.SelectedItem = BoxFrameLineStyle
        If Windows.Forms.DialogResult.OK = LineDashEditor.ShowDialog Then
            BoxFrameLineStyle = LineDashEditor.SelectedItem
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Handles both ChangeCommitted and SpinButtonClick, so typed values apply once committed and
    ''' spin clicks apply at once.
    ''' </summary>
    Private Sub inpnumRadius_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumRadius.ChangeCommitted, inpnumRadius.SpinButtonClick
        If Not InternalCall Then
            BoxFrameRadius = inpnumRadius.Value
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' Runs on every text change, so BoxText and RefreshControls follow each keystroke.
    ''' </summary>
    Private Sub InputTextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inptxtTextInBox.TextChanged
        If Not InternalCall Then
            BoxText = inptxtTextInBox.Text
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Each of the nine compass handlers maps one option button to a Compass value. CheckedChanged
    ''' also fires for the button being unchecked, so a handler acts only when its own button is now
    ''' checked, and moving from one button to another sets BoxCompass once.
    ''' </summary>
    Private Sub inpoptNW_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptNW.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.NorthWest
                RefreshControls()
            End If
        End If
    End Sub
    Private Sub inpoptN_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptN.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.North
                RefreshControls()
            End If
        End If
    End Sub
    Private Sub inpoptNO_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptNO.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.NorthEast
                RefreshControls()
            End If
        End If
    End Sub
    Private Sub inpoptO_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptO.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.East
                RefreshControls()
            End If
        End If
    End Sub

    Private Sub inpoptSO_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptSO.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.SouthEast
                RefreshControls()
            End If
        End If
    End Sub
    Private Sub inpopts_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptS.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.South
                RefreshControls()
            End If
        End If
    End Sub

    Private Sub inpoptSW_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptSW.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.SouthWest
                RefreshControls()
            End If
        End If
    End Sub
    Private Sub inpoptW_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptW.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.West
                RefreshControls()
            End If
        End If
    End Sub

    Private Sub inpoptC_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptC.CheckedChanged
        If Not InternalCall Then
            Dim RadioButton As C1.Win.C1InputPanel.InputRadioButton = sender
            If RadioButton.Checked Then
                BoxCompass = Compass.Center
                RefreshControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the family comes from the combo text; size and style are carried over from the current
    ''' BoxFont.
    ''' </summary>
    Private Sub inpcmbTextFont_ChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles inpcmbTextFont.ChangeCommitted
        If Not InternalCall Then
            BoxFont = New Font(New FontFamily(inpcmbTextFont.Text), BoxFont.Size, BoxFont.Style)
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' The numeric value is converted to Single for the Font constructor, and the family and style
    ''' are kept.
    ''' </summary>
    Private Sub inpnumFontTextSize_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumFontTextSize.ChangeCommitted, inpnumFontTextSize.SpinButtonClick
        If Not InternalCall Then
            BoxFont = New Font(BoxFont.FontFamily, Convert.ToSingle(inpnumFontTextSize.Value), BoxFont.Style)
            RefreshControls()
        End If
    End Sub
    ''' <summary>
    ''' Edits BoxTextColor, which the Label getter turns into the text's solid fill brush.
    ''' </summary>
    Private Sub inpbutTextFontColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutTextFontColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe des Textes"
        ColorEditor.Color = BoxTextColor

        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            BoxTextColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' The list position is stored directly as BoxShape, so the item order in inpcmbBoxShape must
    ''' match the values BoxShape accepts.
    ''' </summary>
    Private Sub inpcmbBoxShape_ChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles inpcmbBoxShape.ChangeCommitted
        If Not InternalCall Then
            BoxShape = inpcmbBoxShape.SelectedIndex
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four style check boxes. On any change it rebuilds the whole style
    ''' from all four boxes, not only from the one that fired.
    ''' </summary>
    Private Sub inpcmbTextFontItalic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkTextFontBold.CheckedChanged, inpchkTextFontItalic.CheckedChanged, inpchkTextFontUnderline.CheckedChanged, inpchkTextFontStrikeout.CheckedChanged
        If Not InternalCall Then
            ' These starting values from BoxFont are overwritten on every path below.
            Dim Italic As Boolean = BoxFont.Italic
            Dim Underline As Boolean = BoxFont.Underline
            Dim Strikeout As Boolean = BoxFont.Strikeout
            Dim Bold As Boolean = BoxFont.Bold

            ' A style the family does not offer is forced off whatever its check box says, so the
            ' Font constructor below is asked only for styles the family reports as available.
            If BoxFont.FontFamily.IsStyleAvailable(FontStyle.Italic) Then Italic = inpchkTextFontItalic.Checked Else Italic = False
            If BoxFont.FontFamily.IsStyleAvailable(FontStyle.Bold) Then Bold = inpchkTextFontBold.Checked Else Bold = False
            If BoxFont.FontFamily.IsStyleAvailable(FontStyle.Underline) Then Underline = inpchkTextFontUnderline.Checked Else Underline = False
            If BoxFont.FontFamily.IsStyleAvailable(FontStyle.Strikeout) Then Strikeout = inpchkTextFontStrikeout.Checked Else Strikeout = False

            ' Flags are ORed onto Regular. For example, Bold and Underline checked on a family
            ' that offers both gives Bold Or Underline, and nothing checked gives Regular.
            Dim NewStyle As FontStyle = FontStyle.Regular
            If Italic Then NewStyle = NewStyle Or FontStyle.Italic
            If Underline Then NewStyle = NewStyle Or FontStyle.Underline
            If Bold Then NewStyle = NewStyle Or FontStyle.Bold
            If Strikeout Then NewStyle = NewStyle Or FontStyle.Strikeout

            ' This constructor keeps the family and size of BoxFont and replaces only its style.
            BoxFont = New Font(BoxFont, NewStyle)
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Wired to all six alignment buttons. Whichever one fires, the horizontal value is read from
    ''' inpoptHorzLeft.SelectedIndex and the vertical one from inpoptVertAlingBottom.SelectedIndex,
    ''' and both are stored together.
    ''' </summary>
    Private Sub inpoptHorzLeft_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpoptHorzLeft.SelectedIndexChanged, _
                                      inpoptHorzCenter.SelectedIndexChanged, _
                                      inpoptHorzRight.SelectedIndexChanged, _
                                      inpoptVertAlingTop.SelectedIndexChanged, _
                                      inpoptVertAlingCenter.SelectedIndexChanged, _
                                      inpoptVertAlingBottom.SelectedIndexChanged
        If Not InternalCall Then
            BoxTextAlignHorizontal = inpoptHorzLeft.SelectedIndex
            BoxTextAlignVertical = inpoptVertAlingBottom.SelectedIndex
            RefreshControls()
        End If
    End Sub

#Region " Symbolik "

    ''' <summary>
    ''' An empty SymbolCharacter is replaced by "@" before the dialog opens, and that replacement
    ''' stays even if the dialog is cancelled.
    ''' </summary>
    Private Sub inpbutFontEditor_Click(ByVal sender As Object, ByVal e As EventArgs)
        If SymbolCharacter = "" Then SymbolCharacter = "@"

        If SymbolSelector Is Nothing Then SymbolSelector = New Elribex.Foundation.Controls.COne.Editors.FontSymbolSelector
        If Windows.Forms.DialogResult.OK = SymbolSelector.ShowDialog Then
            ' The selector's font name and style are passed to GetFontOrDefault, with SymbolSize
            ' in points. Only SymbolFont is updated here; SymbolFontname, which the Label getter
            ' reads, keeps its old value.
            SymbolFont = FontFactory.GetFontOrDefault(SymbolSelector.SelectedFontname, SymbolSize, SymbolSelector.SelectedFontStyle, GraphicsUnit.Point)
            ' The selected character code becomes a one-character string through ChrW.
            SymbolCharacter = ChrW(SymbolSelector.SelectedCode).ToString

            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' The value is converted to Single before storing, and the Label getter uses it for both sides
    ''' of the symbol size.
    ''' </summary>
    Private Sub inpnumSymbolSize_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumSymbolSize.ChangeCommitted, inpnumSymbolSize.SpinButtonClick
        If Not InternalCall Then
            SymbolSize = Convert.ToSingle(inpnumSymbolSize.Value)
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' Edits SymbolFillColor, from which the Label getter builds the symbol's solid fill brush.
    ''' </summary>
    Private Sub inpbutSymbolFillColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutSymbolFillColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe der Symbolfüllung"
        ColorEditor.Color = SymbolFillColor

        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            SymbolFillColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub

    Private Sub inpbutSymbolOutlineColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutSymbolOutlineColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Farbe der Symbolumrandung"
        ColorEditor.Color = SymbolOutlineColor

        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            SymbolOutlineColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Same enum round trip as inpbutPenThickness_Click, applied to SymbolOutlineWidth. The shared
    ''' LineWidthEditor is reused if the box button created it first.
    ''' </summary>
    Private Sub inpbutSymbolOutlineWidth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutSymbolOutlineWidth.Click
        Dim Thickness As New DrawingLineWidth

        If LineWidthEditor Is Nothing Then LineWidthEditor = New Elribex.Foundation.Controls.COne.Editors.LineWidthEditor(Thickness, "Liniendicke")
        For Each EnumMember As Integer In Basics.EnumWrapper.IndexArray(GetType(Basics.DrawingLineWidth))
            If SymbolOutlineWidth = Basics.EnumWrapper.GetIntegerNumberInName(GetType(Basics.DrawingLineWidth), EnumMember) Then
                Thickness = EnumMember
                Exit For
            End If
        Next
        LineWidthEditor.SelectedItem = Thickness
        If Windows.Forms.DialogResult.OK = LineWidthEditor.ShowDialog Then
            SymbolOutlineWidth = Basics.EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), LineWidthEditor.SelectedItem)
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' If this button creates the shared LineDashEditor, BoxFrameLineStyle seeds the constructor.
    ''' SelectedItem is then set to SymbolOutlineLineStyle, so the dialog opens on the symbol's own
    ''' style.
    ''' </summary>
    Private Sub inpbutSymbolLineDash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutSymbolLineDash.Click
        If LineDashEditor Is Nothing Then LineDashEditor = New Elribex.Foundation.Controls.COne.Editors.LineDashEditor(BoxFrameLineStyle)
        LineDashEditor.Text = "Linienart"
        LineDashEditor.SelectedItem = SymbolOutlineLineStyle
        If Windows.Forms.DialogResult.OK = LineDashEditor.ShowDialog Then
            SymbolOutlineLineStyle = LineDashEditor.SelectedItem
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' SymbolRotation is stored as entered, and the Label getter copies it to the symbol's
    ''' RotationAngle.
    ''' </summary>
    Private Sub inpnumSymbolRotation_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumSymbolRotation.ChangeCommitted, inpnumSymbolRotation.SpinButtonClick
        If Not InternalCall Then
            SymbolRotation = inpnumSymbolRotation.Value
            RefreshControls()
        End If
    End Sub


    Private Sub inpchkDoFillsymbol_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkDoFillsymbol.CheckedChanged
        If Not InternalCall Then
            SymbolDoFill = inpchkDoFillsymbol.Checked
            RefreshControls()
        End If
    End Sub

    Private Sub inpchhDoOutlineSymbol_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchhDoOutlineSymbol.CheckedChanged
        If Not InternalCall Then
            SymbolDoOutline = inpchhDoOutlineSymbol.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' SymbolFont must already be set, because its Style is read before the new font replaces it.
    ''' The name is taken from the font GetFontOrDefault returned, so SymbolFontname, which the
    ''' Label getter writes to the style, names that resolved font rather than the raw selector
    ''' entry.
    ''' </summary>
    Private Sub inpbutSelector_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutSelector.Click
        If SymbolSelector Is Nothing Then SymbolSelector = New Elribex.Foundation.Controls.COne.Editors.FontSymbolSelector
        If Windows.Forms.DialogResult.OK = SymbolSelector.ShowDialog Then
            SymbolFont = FontFactory.GetFontOrDefault(SymbolSelector.SelectedFontname, SymbolSize, SymbolFont.Style, GraphicsUnit.Point)
            SymbolFontname = SymbolFont.Name
            SymbolCharacter = ChrW(SymbolSelector.SelectedCode).ToString

            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' The box shift is a single number, while the symbol and picture shifts have separate X and Y
    ''' parts.
    ''' </summary>
    Private Sub inpnumShift_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumShift.ChangeCommitted, inpnumShift.SpinButtonClick
        If Not InternalCall Then
            BoxShift = inpnumShift.Value
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Wired to both the X and Y controls, and reads both on any change. The Y value is stored
    ''' negated: 5 in the Y box becomes SymbolShiftY = -5, while X is stored as entered.
    ''' </summary>
    Private Sub inpnumSymbolShiftX_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumSymbolShiftX.ChangeCommitted, inpnumSymbolShiftX.SpinButtonClick, inpnumSymbolShiftY.ChangeCommitted, inpnumSymbolShiftY.SpinButtonClick
        If Not InternalCall Then
            SymbolShiftX = inpnumSymbolShiftX.Value
            SymbolShiftY = -inpnumSymbolShiftY.Value
            RefreshControls()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' BoxDoFill only turns the fill on or off. The brush itself is built from the colour and hatch
    ''' fields in the Label getter.
    ''' </summary>
    Private Sub inpchkDoFillBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkDoFillBox.CheckedChanged
        If Not InternalCall Then
            BoxDoFill = inpchkDoFillBox.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' BoxDoOutline only turns the outline on or off. The pen comes from the frame colour, width
    ''' and dash fields.
    ''' </summary>
    Private Sub inpchkDoOutlineBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkDoOutlineBox.CheckedChanged
        If Not InternalCall Then
            BoxDoOutline = inpchkDoOutlineBox.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Sets KeyPreview on every call and sends every command key to the base form's
    ''' ProcessSpecialKeys, whose return value tells Windows Forms whether the key was handled.
    ''' MyBase.ProcessCmdKey is not called.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Me.KeyPreview = True
        Return MyBase.ProcessSpecialKeys(Message, KeyData)
    End Function

#Region " WEITERE "
    ''' <summary>
    ''' BoxJoinSymbol becomes the style's DrawLineFromMarkerToBox flag in the Label getter.
    ''' </summary>
    Private Sub inpchkDoJoin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkDoJoin.CheckedChanged
        If Not InternalCall Then
            BoxJoinSymbol = inpchkDoJoin.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' inpbutPictureSelect_Click also turns PictureDoDraw on after a file loads, so this box is
    ''' what turns drawing off again for a chosen picture.
    ''' </summary>
    Private Sub inpchkShowPicture_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkShowPicture.CheckedChanged
        If Not InternalCall Then
            PictureDoDraw = inpchkShowPicture.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' PictureRotation goes to the picture's RotationAngle in the Label getter.
    ''' </summary>
    Private Sub inpnumPictureRotation_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumPictureRotation.ChangeCommitted, inpnumPictureRotation.SpinButtonClick
        If Not InternalCall Then
            PictureRotation = inpnumPictureRotation.Value
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the current PictureFilename and accepts only files and paths that exist.
    ''' </summary>
    Private Sub inpbutPictureSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureSelect.Click
        Using Dialog As New Windows.Forms.OpenFileDialog
        With Dialog
            .CheckFileExists = True
            .CheckPathExists = True
            .FileName = PictureFilename
            Dim Result As DialogResult = .ShowDialog
            If Result = Windows.Forms.DialogResult.OK Then
                Try
                    ' The image is loaded only to read its pixel size and is disposed right after,
                    ' which releases the file that Image.FromFile keeps open. PictureFilename is
                    ' assigned only after loading succeeds, so an unreadable file throws before
                    ' any field changes and the Catch leaves everything as it was.
                    Using NewBMP As Image = Image.FromFile(.FileName)
                    PictureFilename = .FileName
                    PictureSizeX = NewBMP.Width
                    PictureSizeY = NewBMP.Height
                    End Using
                    ' Each side is capped at 1000 on its own, so the aspect ratio is not kept: a
                    ' 2400 by 800 image becomes 1000 by 800.
                    If PictureSizeX > 1000 Then PictureSizeX = 1000
                    If PictureSizeY > 1000 Then PictureSizeY = 1000
                    ' Choosing a picture turns drawing on even if it was off.
                    PictureDoDraw = True
                    RefreshControls()
                Catch ex As Exception

                End Try
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' One handler covers both size controls. With KeepPictureRatio set, only the X control counts
    ''' and Y is derived from the previous ratio; without it, both controls are read directly.
    ''' </summary>
    Private Sub inpnumPictureSize_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumPictureSizeX.ChangeCommitted, inpnumPictureSizeX.SpinButtonClick, inpnumPictureSizeY.ChangeCommitted, inpnumPictureSizeY.SpinButtonClick
        If Not InternalCall Then
            ' The old size is captured before PictureSizeX is overwritten, because the ratio has
            ' to come from the previous values.
            Dim oldSizeX As Single = PictureSizeX
            Dim oldSizeY As Single = PictureSizeY

            PictureSizeX = inpnumPictureSizeX.Value
            If KeepPictureRatio Then
                ' For example, an old size of 200 by 100 and a new X of 300 give Y = 300 * 100 /
                ' 200 = 150. Editing only the Y box in this mode recomputes Y from the unchanged X
                ' and so gives back the old Y.
                PictureSizeY = PictureSizeX * oldSizeY / oldSizeX
                ' Results below 1 are raised to 1. For example, a new X of 3 with an old size of
                ' 400 by 100 gives 0.75, which becomes 1.
                If PictureSizeY < 1 Then PictureSizeY = 1
                ' This check runs after the floor. An old X of 0 gives Infinity, or NaN when the
                ' old Y is also 0, and the floor does not catch either (NaN < 1 is false), so in
                ' both cases Y falls back to its old value.
                If Single.IsNaN(PictureSizeY) OrElse Single.IsInfinity(PictureSizeY) Then
                    PictureSizeY = oldSizeY
                End If
            Else
                PictureSizeY = inpnumPictureSizeY.Value
            End If
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Same sign rule as the symbol shift: the Y control value is negated, so 10 becomes
    ''' PictureShiftY = -10, while X is stored as entered.
    ''' </summary>
    Private Sub inpnumPictureShift_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpnumPictureShiftX.ChangeCommitted, inpnumPictureShiftX.SpinButtonClick, inpnumPictureShiftY.ChangeCommitted, inpnumPictureShiftY.SpinButtonClick
        If Not InternalCall Then
            PictureShiftX = inpnumPictureShiftX.Value
            PictureShiftY = -inpnumPictureShiftY.Value
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Affects only later size edits; the current picture size is not recomputed when the box
    ''' changes.
    ''' </summary>
    Private Sub inpchkPictureKeepRatio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkPictureKeepRatio.CheckedChanged
        If Not InternalCall Then
            KeepPictureRatio = inpchkPictureKeepRatio.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' PictureTransparentColor is stored whatever PictureDoTransparency is set to, and the Label
    ''' getter passes both to the picture style.
    ''' </summary>
    Private Sub inpbutTransparentColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutTransparentColor.Click
        If ColorEditor Is Nothing Then ColorEditor = New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(0, "", True)
        ColorEditor.Text = "Transparente Farbe"
        ColorEditor.Color = PictureTransparentColor

        If Windows.Forms.DialogResult.OK = ColorEditor.ShowDialog Then
            PictureTransparentColor = ColorEditor.Color
            RefreshControls()
        End If
    End Sub

    Private Sub inpchkApplyTransparency_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkApplyTransparency.CheckedChanged
        If Not InternalCall Then
            PictureDoTransparency = inpchkApplyTransparency.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Reuses the shared LineDashEditor and sets SelectedItem from PictureOutlineLineStyle, so the
    ''' dialog opens on the picture's own style even when another button created the editor.
    ''' </summary>
    Private Sub inpbutPictureOutlineDrawStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureOutlineDrawStyle.Click
        If LineDashEditor Is Nothing Then LineDashEditor = New Elribex.Foundation.Controls.COne.Editors.LineDashEditor(PictureOutlineLineStyle)
        LineDashEditor.Text = "Linienart"
        LineDashEditor.SelectedItem = PictureOutlineLineStyle
        If Windows.Forms.DialogResult.OK = LineDashEditor.ShowDialog Then
            PictureOutlineLineStyle = LineDashEditor.SelectedItem
            RefreshControls()
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
