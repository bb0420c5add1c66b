' Runs a dialog for editing a map label's box, text, symbol and picture styles. InitializeControl
' prepares the window and fills the shape and font lists, then loads a placeholder label through
' NewLabel. NewLabel copies each style value of a MapLabel into the form's editing fields.
' RefreshControls pushes those fields into the input controls and preview images, and
' RefreshStatus then enables or disables dependent inputs. InternalCall is set True around these
' programmatic writes and cleared at the end, and PropertyTabView moves the same four input panels
' between the main container and a lazily built docking tab control.
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Drawing.DrawLabel

Namespace ccGMAP
Partial Public Class MapLabelEditor
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' base.InitializeControl must be manually called in child class
    ''' </summary>
    ''' <remarks></remarks>
    Private Overloads Sub InitializeControl(Optional ByVal PropertyTab As Boolean = False)

        Me.Text = "Bearbeiten des Label"
        Me.FontFactory = New Elribex.Foundation.Basics.Fonts.FontFactory
        Me.RestoreWindowsSizeFromPreviusRun = True

        ' The base initialization runs before InternalCall is set; the flag then stays True
        ' through the placeholder load until NewLabel clears it, covering every setup write to the
        ' controls.
        MyBase.InitializeControl()
        MyClass.InternalCall = True

        ' The radius input accepts 0 to 30 and receives BoxFrameRadius in RefreshControls;
        ' RefreshStatus enables it only for rounded rectangles.
        inpnumRadius.Minimum = 0.0
        inpnumRadius.Maximum = 30

        ' RefreshControls selects an item by casting BoxShape to Integer, so the enum's values
        ' must match the item positions in this list; for example, enum value 2 selects the third
        ' item.
        InputPanelTools.FillComboBoxWithEnum(inpcmbBoxShape, GetType(Elribex.Foundation.Drawing.BoxShape), False, False, False)

        ' RefreshControls selects the item whose text equals the label font's family name, so the
        ' font must appear in this list by that exact name to be shown as selected.
        For Each CurrentFont As String In FontFactory.GetListOfFonts(Elribex.Foundation.Basics.Fonts.FontFactory.FontSource.All)
            inpcmbTextFont.Items.AddText(CurrentFont)
        Next

        ' Each editor button gets the same icon through the base class's SetImage with identical
        ' arguments.
        MyBase.SetImage(inpbutTextFontColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutDashStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutHatch, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSymbolFillColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSymbolLineDash, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutHatchForeColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutPenColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutPenThickness, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSelector, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)

        MyBase.SetImage(inpbutSymbolFillColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSymbolLineDash, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSymbolOutlineColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutHatchBackgroundColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutSymbolOutlineWidth, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)

        MyBase.SetImage(inpbutPictureSelect, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutTransparentColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutPictureOutlineColor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutPictureOutlineWidth, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)
        MyBase.SetImage(inpbutPictureOutlineDrawStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, True, False, False)

        ' This image is only the starting one; RefreshStatus replaces it with one of two glyphs
        ' depending on KeepPictureRatio.
        inpbutPictureKeepRatio.Image = DrawLabelSymbol.GetImage(61569,
                                                                "FontAwesome",
                                                                System.Drawing.FontStyle.Regular,
                                                                16,
                                                                Color.FromArgb(46, 64, 144))

        ' The three reset buttons for rotation, shift and size share the same glyph and color.
        inpbutPictureResetRotation.Image = DrawLabelSymbol.GetImage(61666,
                                                                    "FontAwesome",
                                                                    System.Drawing.FontStyle.Regular,
                                                                    16,
                                                                    Color.FromArgb(46, 64, 144))

        inpbutPictureResetShift.Image = DrawLabelSymbol.GetImage(61666,
                                                                 "FontAwesome",
                                                                 System.Drawing.FontStyle.Regular,
                                                                 16,
                                                                 Color.FromArgb(46, 64, 144))

        inpbutPictureResetSize.Image = DrawLabelSymbol.GetImage(61666,
                                                                "FontAwesome",
                                                                System.Drawing.FontStyle.Regular,
                                                                16,
                                                                Color.FromArgb(46, 64, 144))

        ' Loading a placeholder label fills every field and control before the form is shown.
        ' NewLabel ends with InternalCall False, and RefreshControls raises LabelChanged once.
        NewLabel(New Elribex.Foundation.Cartographics.MapLabeling.MapLabel("Dummy"))

        ' Assigning the property its own backing value runs the setter, which builds or hides the
        ' tab layout for the current setting.
        PropertyTabView = _PropertyTabView

        SetTooltips()

        ' FinalizeControl comes last, after the panels are placed and the tooltips are set.
        FinalizeControl()

    End Sub

    ''' <summary>
    ''' get/sets a view with properties and symbol zoomed
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>the full screen will be given to property-tab</remarks>
    Public Property PropertyTabView() As Boolean
        Get
            Return _PropertyTabView
        End Get
        Set(ByVal value As Boolean)
            ' The new value is stored before the layout is rebuilt.
            _PropertyTabView = value
            If _PropertyTabView Then
                ' The tab control is created only on the first switch to the tab view. Later
                ' switches reuse it, so the DoubleClick handler is attached once.
                If TC Is Nothing Then
                    TC = New C1.Win.C1Command.C1DockingTab
                    Me.Controls.Add(TC)

                    Me.TabPicture = New C1.Win.C1Command.C1DockingTabPage()
                    Me.TabPicture.Text = "Bild"
                    Me.TabTextbox = New C1.Win.C1Command.C1DockingTabPage()
                    Me.TabTextbox.Text = "Textbox"
                    Me.TabText = New C1.Win.C1Command.C1DockingTabPage()
                    Me.TabText.Text = "Text"
                    Me.TabSymbol = New C1.Win.C1Command.C1DockingTabPage()
                    Me.TabSymbol.Text = "Symbol"

                    ' The tabs appear in the order Picture, Textbox, Text, Symbol.
                    Me.TC.TabPages.Add(Me.TabPicture)
                    Me.TC.TabPages.Add(Me.TabTextbox)
                    Me.TC.TabPages.Add(Me.TabText)
                    Me.TC.TabPages.Add(Me.TabSymbol)

                    Me.TC.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.TC.ShowCaption = False
                    Me.TC.ShowTabs = True
                    Me.TC.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
                    Me.TC.TabsCanFocus = True
                    Me.TC.VisualStyle = C1.Win.C1Command.VisualStyle.Custom

                    AddHandler TC.DoubleClick, AddressOf ChangeView
                End If

                ' Adding a panel to another Controls collection removes it from its previous
                ' parent in WinForms, so the same four input panels serve both layouts without
                ' being copied.
                Me.TabPicture.Controls.Add(Me.inppanPicture)
                Me.TabText.Controls.Add(Me.inppanBoxtext)
                Me.TabTextbox.Controls.Add(Me.inppanLabelbox)
                Me.TabSymbol.Controls.Add(Me.inppanSymbol)

                Me.conMain.Visible = False
                Me.TC.Visible = True
            Else
                ' Switching back moves the panels into the design panels of the main container.
                Me.panSymbolDesign.Controls.Add(Me.inppanSymbol)
                Me.panLabelbox.Controls.Add(Me.inppanLabelbox)
                Me.panTextDesign.Controls.Add(Me.inppanBoxtext)
                Me.panPictureDesign.Controls.Add(Me.inppanPicture)

                Me.conMain.Visible = True
                ' TC is hidden only if it exists, so setting False before any tab view was built
                ' never touches Nothing.
                If Not Me.TC Is Nothing Then
                    Me.TC.Visible = False
                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' Copies the label's text and style into the form's fields and then calls RefreshControls to
    ''' show them.
    ''' </summary>
    Private Sub NewLabel(ByVal NewLabel As Elribex.Foundation.Cartographics.MapLabeling.MapLabel)

        CurrentLabel = NewLabel


        ' For a hatch brush, its style and both colors are kept for rebuilding the brush later.
        If TypeOf CurrentLabel.Style.Box.FillBrush Is Drawing2D.HatchBrush Then
            Dim MyBrush As System.Drawing.Drawing2D.HatchBrush = CType(CurrentLabel.Style.Box.FillBrush, System.Drawing.Drawing2D.HatchBrush)
            BoxIsHatched = True
            BoxBackgroundColor = MyBrush.BackgroundColor
            BoxForegroundColor = MyBrush.ForegroundColor
            BoxHatchstyle = MyBrush.HatchStyle
        Else
            ' For any other brush, the color is read through a temporary Pen built from the brush.
            ' Background and foreground both get that color, and the hatch style is reset to
            ' Horizontal.
            Dim MyBrush As Pen = New Pen(CurrentLabel.Style.Box.FillBrush)
            BoxIsHatched = False
            BoxHatchstyle = System.Drawing.Drawing2D.HatchStyle.Horizontal
            BoxBackgroundColor = MyBrush.Color
            BoxForegroundColor = MyBrush.Color
            ' The temporary pen is disposed here because it is not in a Using block.
            MyBrush.Dispose()
        End If

        BoxShape = CurrentLabel.Style.Box.Shape
        BoxFrameColor = CurrentLabel.Style.Box.OutlinePen.Color
        BoxFrameLineStyle = CurrentLabel.Style.Box.OutlinePen.DashStyle
        BoxFrameWidth = CurrentLabel.Style.Box.OutlinePen.Width
        BoxFrameRadius = CurrentLabel.Style.Box.FrameRadius

        BoxShift = CurrentLabel.Style.Shift

        BoxDoOutline = CurrentLabel.Style.Box.Outline
        BoxDoFill = CurrentLabel.Style.Box.Fill

        BoxText = CurrentLabel.Text
        BoxCompass = CurrentLabel.Style.Box.Adjustment
        BoxJoinSymbol = CurrentLabel.Style.DrawLineFromMarkerToBox

        BoxFont = CurrentLabel.Style.Label.Font
        ' Uses the same Pen-from-brush technique to read the text color, with Using handling
        ' disposal.
        Using TextPen As New Pen(CurrentLabel.Style.Label.FillBrush)
            BoxTextColor = TextPen.Color
        End Using

        BoxTextAlignHorizontal = CurrentLabel.Style.Label.AlignHorizontal
        BoxTextAlignVertical = CurrentLabel.Style.Label.AlignVertical

        SymbolShape = CurrentLabel.Style.Symbol.VectorShape
        SymbolFontname = CurrentLabel.Style.Symbol.Fontname
        SymbolFontStyle = CurrentLabel.Style.Symbol.Fontstyle
        SymbolCharacter = CurrentLabel.Style.Symbol.SymbolText
        ' Only the width of the symbol size is kept; the height is not read.
        SymbolSize = CurrentLabel.Style.Symbol.Size.Width


        Using FillPen As New Pen(CurrentLabel.Style.Symbol.FillBrush)
            SymbolFillColor = FillPen.Color
        End Using
        SymbolOutlineColor = CurrentLabel.Style.Symbol.OutlinePen.Color
        SymbolOutlineWidth = CurrentLabel.Style.Symbol.OutlinePen.Width
        SymbolOutlineLineStyle = CurrentLabel.Style.Symbol.OutlinePen.DashStyle

        SymbolRotation = CurrentLabel.Style.Symbol.RotationAngle

        SymbolDoOutline = CurrentLabel.Style.Symbol.Outline
        SymbolDoFill = CurrentLabel.Style.Symbol.Fill

        ' The shifts are stored as given; RefreshControls shows the Y component with its sign
        ' flipped.
        SymbolShiftX = CurrentLabel.Style.Symbol.Shift.X
        SymbolShiftY = CurrentLabel.Style.Symbol.Shift.Y

        PictureFilename = CurrentLabel.Style.Picture.Filename
        PictureSizeX = CurrentLabel.Style.Picture.Size.Width
        PictureSizeY = CurrentLabel.Style.Picture.Size.Height

        PictureShiftX = CurrentLabel.Style.Picture.Shift.X
        PictureShiftY = CurrentLabel.Style.Picture.Shift.Y

        PictureTransparentColor = CurrentLabel.Style.Picture.TransparencyColor
        PictureOutlineColor = CurrentLabel.Style.Picture.OutlinePen.Color
        PictureOutlineWidth = CurrentLabel.Style.Picture.OutlinePen.Width
        PictureOutlineLineStyle = CurrentLabel.Style.Picture.OutlinePen.DashStyle

        PictureRotation = CurrentLabel.Style.Picture.RotationAngle

        PictureDoOutline = CurrentLabel.Style.Picture.Outline
        PictureDoDraw = CurrentLabel.Style.Picture.Draw

        PictureDoTransparency = CurrentLabel.Style.Picture.MakeTransparent

        ' RefreshControls clears InternalCall itself, and the next line clears it again after the
        ' initial load.
        RefreshControls()
        MyClass.InternalCall = False

    End Sub

    ''' <summary>
    ''' Calls the base refresh first, then sets InternalCall while every field is written to its
    ''' control and preview image.
    ''' </summary>
    Private Sub RefreshControls()

        MyBase.RefreshControls()
        MyClass.InternalCall = True

        inpcmbBoxShape.SelectedIndex = CType(BoxShape, Integer)
        inpnumRadius.Value = CType(BoxFrameRadius, Decimal)

        Dim Brush As Brush = Nothing

        ' The preview hatch brush takes the foreground color first and the background second. The
        ' solid brush uses the foreground color, which NewLabel set equal to the background for
        ' non-hatched brushes.
        If BoxIsHatched Then
            Brush = New Drawing2D.HatchBrush(BoxHatchstyle, BoxForegroundColor, BoxBackgroundColor)
        Else
            Brush = New SolidBrush(BoxForegroundColor)
        End If

        ' The brush and the pen below are disposed right after their preview images are drawn.
        inpimgBrush.Image = ImageTools.GetBrushImage(Brush, inpimgBrush.Width, inpimgBrush.Height, True)
        Brush.Dispose()
        Dim Pen As New Pen(BoxFrameColor, BoxFrameWidth)
        Pen.DashStyle = BoxFrameLineStyle
        inpimgPen.Image = ImageTools.GetPenImage(Pen, inpimgPen.Width, inpimgPen.Height, Color.Transparent, True)
        Pen.Dispose()

        inpchkDoFillBox.Checked = BoxDoFill
        inpchkDoOutlineBox.Checked = BoxDoOutline

        ' One option is checked for each of the nine compass values; for any other value no option
        ' is changed.
        Select Case BoxCompass
            Case Compass.C
                inpoptC.Checked = True
            Case Compass.N
                inpoptN.Checked = True
            Case Compass.NO
                inpoptNO.Checked = True
            Case Compass.O
                inpoptO.Checked = True
            Case Compass.SO
                inpoptSO.Checked = True
            Case Compass.S
                inpoptS.Checked = True
            Case Compass.SW
                inpoptSW.Checked = True
            Case Compass.W
                inpoptW.Checked = True
            Case Compass.NW
                inpoptNW.Checked = True
        End Select

        ' Stops at the first item whose text equals the family name; with no match, the previous
        ' selection stays.
        For I As Integer = 0 To inpcmbTextFont.Items.Count - 1
            If inpcmbTextFont.Items(I).Text = BoxFont.FontFamily.Name Then
                inpcmbTextFont.SelectedItem = inpcmbTextFont.Items(I)
                Exit For
            End If
        Next

        inpnumFontTextSize.Value = CType(BoxFont.Size, Decimal)

        inptxtTextInBox.Text = BoxText
        inptxtTextInBox.Font = BoxFont

        ' The swatch is sized to 30 by 30 first, so the color image is drawn at that size.
        inpimgBoxTextColor.Width = 30
        inpimgBoxTextColor.Height = 30
        inpimgBoxTextColor.Image = ImageTools.GetColorImage(BoxTextColor, inpimgBoxTextColor.Width, inpimgBoxTextColor.Height, False)

        inpnumShift.Value = CType(BoxShift, Decimal)
        ' Both alignment enums are cast directly to selection indexes, so their values must line
        ' up with the option positions.
        inpoptHorzCenter.SelectedIndex = CType(BoxTextAlignHorizontal, Integer)
        inpoptVertAlingBottom.SelectedIndex = CType(BoxTextAlignVertical, Integer)

        ' The symbol preview font is rebuilt on every refresh at a fixed 20 points with the stored
        ' name and style, regardless of SymbolSize. GetFontOrDefault supplies a font when the name
        ' cannot be used.
        SymbolFont = FontFactory.GetFontOrDefault(SymbolFontname, 20.0F, SymbolFontStyle, GraphicsUnit.Point)

        inpnumSymbolRotation.Value = CType(SymbolRotation, Decimal)

        inplblCharacter.Width = 30
        inplblCharacter.Height = 30
        inplblCharacter.Text = SymbolCharacter
        inplblCharacter.Font = SymbolFont
        inplblCharacter.ForeColor = Color.DarkBlue
        inplblCharacter.HorizontalAlign = CType(3, C1.Win.C1InputPanel.InputContentAlignment)
        inplblCharacter.VerticalAlign = CType(3, C1.Win.C1InputPanel.InputContentAlignment)

        inpnumSymbolSize.Value = CType(SymbolSize, Decimal)

        inpchhDoOutlineSymbol.Checked = SymbolDoOutline
        inpchkDoFillsymbol.Checked = SymbolDoFill
        inpchkDoJoin.Checked = BoxJoinSymbol
        inpimgSymbolFillColor.Image = ImageTools.GetColorImage(SymbolFillColor, inpimgSymbolFillColor.Width, inpimgSymbolFillColor.Height, False)
        Pen = New Pen(SymbolOutlineColor, SymbolOutlineWidth)
        Pen.DashStyle = SymbolOutlineLineStyle
        inpimgSymbolOutline.Image = ImageTools.GetPenImage(Pen, inpimgSymbolOutline.Width, inpimgSymbolOutline.Height, Color.Transparent, True)
        Pen.Dispose()
        inpnumSymbolShiftX.Value = CType(SymbolShiftX, Decimal)
        ' The Y shift is shown negated; for example, a stored value of -5 displays as 5. The
        ' picture's Y shift below is handled the same way.
        inpnumSymbolShiftY.Value = CType(-SymbolShiftY, Decimal)

        inpchkShowPicture.Checked = PictureDoDraw
        inpchkApplyTransparency.Checked = PictureDoTransparency
        inpnumPictureShiftX.Value = CType(PictureShiftX, Decimal)
        inpnumPictureShiftY.Value = CType(-PictureShiftY, Decimal)
        inpnumPictureSizeX.Value = CType(PictureSizeX, Decimal)
        inpnumPictureSizeY.Value = CType(PictureSizeY, Decimal)
        inpnumPictureRotation.Value = CType(PictureRotation, Decimal)
        inptxtPictureFilename.Text = PictureFilename

        ' NewLabel does not assign KeepPictureRatio, so this checkbox keeps its value when another
        ' label is loaded.
        inpchkPictureKeepRatio.Checked = KeepPictureRatio

        inpimgTransparentColor.Image = ImageTools.GetColorImage(PictureTransparentColor, inpimgTransparentColor.Width, inpimgTransparentColor.Height, False)
        Pen = New Pen(PictureOutlineColor, PictureOutlineWidth)
        Pen.DashStyle = PictureOutlineLineStyle
        inpimgPictureOutline.Image = ImageTools.GetPenImage(Pen, inpimgPictureOutline.Width, inpimgPictureOutline.Height, Color.Transparent, True)
        Pen.Dispose()

        ' RefreshStatus runs while InternalCall is still True. LabelChanged is raised only after
        ' the flag is cleared and all controls hold the new values.
        RefreshStatus()
        MyClass.InternalCall = False
        RaiseEvent LabelChanged()

    End Sub

    ''' <summary>
    ''' Runs the base status update first, then sets the enabled state and icons that depend on the
    ''' current fields.
    ''' </summary>
    Private Overloads Sub RefreshStatus()

        MyBase.RefreshStatus()

        ' The radius input is enabled only for the RoundedRectangle shape.
        inpnumRadius.Enabled = BoxShape = BoxShape.RoundedRectangle

        inpbutSelector.Enabled = True
        inplblSymbolCharacter.Enabled = True
        inplblCharacter.Enabled = True

        ' When the ratio is kept, the height input is disabled, and the button glyph switches
        ' between two icons to show the state.
        inpnumPictureSizeY.Enabled = Not KeepPictureRatio
        If KeepPictureRatio Then
            inpbutPictureKeepRatio.Image = DrawLabelSymbol.GetImage(61475,
                                                                    "FontAwesome",
                                                                    System.Drawing.FontStyle.Regular,
                                                                    16,
                                                                    Color.FromArgb(46, 64, 144))
        Else
            inpbutPictureKeepRatio.Image = DrawLabelSymbol.GetImage(61596,
                                                                    "FontAwesome",
                                                                    System.Drawing.FontStyle.Regular,
                                                                    16,
                                                                    Color.FromArgb(46, 64, 144))
        End If

    End Sub

    ''' <summary>
    ''' Every close sets DialogResult to OK and hides the form, whatever triggered the close; the
    ''' event's Cancel flag is not touched.
    ''' </summary>
    Private Overloads Sub Editor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
End Namespace
