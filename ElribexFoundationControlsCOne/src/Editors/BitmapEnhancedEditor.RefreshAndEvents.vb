' Shows the settings of the bitmap definition and its currently selected child in the editor's
' controls, and writes user edits back into them. Each handler returns early while InternalCall is
' set, writes the new value into G, into Definition or into an editor field, and then calls
' RefreshControls. RefreshControls sets InternalCall while it fills the controls, so values it
' sets do not loop back through the handlers. It then renders the previews through FillBitmaps and
' sets what is enabled through RefreshStatus. Resize handlers only raise ResizeEvent, which lets
' RefreshControls skip a rebuild when the resizable picture kept its size. Nothing is drawn until
' Load has set IAmLoaded.
Imports Elribex.Foundation
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.Bitmaps
Imports C1.Win.C1InputPanel

Namespace Editors
Partial Public Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

#Region "Steuerung der AParteneigenschaften"

    ''' <summary>
    ''' Wird nach dem Einlesen der Werte aufgerufen
    ''' </summary>
    Private Shadows Sub RefreshControls()

        ' Nur ausführen, wenn die Form geladen ist
        If Not Me.Visible OrElse Not IAmLoaded Then Return

        ' Prüfen, ob wirklich ein resize work needed
        If ResizeEvent AndAlso OSize = picResizable.Size AndAlso Not NewChild Then
            ' A resize that left picResizable at the size drawn last, with no pending child
            ' change, needs no redraw, so only the flag is consumed.
            ResizeEvent = False
        Else

            ' The size is stored before the rebuild so the next resize event compares against the
            ' size drawn now. The rebuild also uses up the resize flag, so the next edit is drawn.
            OSize = picResizable.Size
            ResizeEvent = False

            ' Encode Values from last iteration to Controls
            MyBase.RefreshControls()

            'Diesen Wert immer setzen am Anfang der Refresh Controls Sub
            InternalCall = True

            ' Clearing NewChild here means a later resize at an unchanged size is skipped again.
            NewChild = False

            ' Attribute aus dem Definitionsobjekt lesen und in die entsprechenden Controls übertragen
            'Die Selection Group immer neu erstellen
            RefreshSelectionGroup()

            'Aktuelle Variablen setzen
            G = Definition.Children(CurrentChild)

            ' Clear all Picture Boxes
            For Each Box In PicDic.Keys
                ' Only the box that is CurrentIcon gets a border. That same box gives the size
                ' shown on the export and save buttons and used for the PNG.
                If Box Is CurrentIcon Then
                    Box.BorderStyle = BorderStyle.FixedSingle
                Else
                    Box.BorderStyle = BorderStyle.None
                End If
            Next

            'Die Begrenzungen der Sichtbarkeiten anzeigen
            inpnumResolutionFrom.Value = G.VisibleFromSize
            inpnumResolutionUpTo.Value = G.VisibleUpToSize

            ' The background gradient belongs to Definition as a whole, not to the selected child
            ' G.
            inpchkBApplyGradient.Checked = Definition.ApplyBackgroundGradient
            inpnumBGradientAngle.Value = Definition.BackgroundGradientAngle
            inpnumBGradientOpaqueness.Value = Definition.BackgroundGradientOpaqueness

            inpchkApplyGradient.Checked = G.ApplyGradient
            inpnumOpaqueGradientColor.Value = G.GradientColorOpaqueness
            inpnumGradientAngle.Value = G.FormGradientAngle
            ' The color value is used directly as the list index, so the combo entries must follow
            ' the order of the color values.
            inpcmbGradientColor.SelectedIndex = G.GradientColor

            inpchkFlipX.Checked = G.FormFlipX
            inpchkFlipY.Checked = G.FormFlipY

            inpchkApplyHatch.Checked = G.ApplyFillStyle

            'Transparenz einstellen
            ' Get opaqueness as true color component
            Dim AlphaComp As Integer = 0
            ' Opaqueness is a percentage turned into an alpha byte. For example, 50 gives
            ' 255*50/100 = 127.5, which the conversion to Integer rounds to even, 128. A value
            ' above 100 would give more than 255, and FromArgb throws on that.
            AlphaComp = (255 * G.FillColorOpaqueness / 100)
            ' Add the opaqueness to the selected Background color
            Dim SelFillColor As System.Drawing.Color = Definition.ColorTheme.GetThemeColor(G.FillColor, Definition.ColorTransformation)
            ' Only alpha is replaced; red, green and blue stay those of the theme color after the
            ' definition's color transformation.
            SelFillColor = System.Drawing.Color.FromArgb(AlphaComp, SelFillColor.R, SelFillColor.G, SelFillColor.B)
            ' Get opaqueness as true color component
            AlphaComp = (255 * G.GradientColorOpaqueness / 100)
            ' Add the opaqueness to the selected Background color
            Dim SelGradientColor As System.Drawing.Color = Definition.ColorTheme.GetThemeColor(G.GradientColor, Definition.ColorTransformation)
            SelGradientColor = System.Drawing.Color.FromArgb(AlphaComp, SelGradientColor.R, SelGradientColor.G, SelGradientColor.B)
            ' Update the image of the bitmap filler pattern
            inpimgFillStyle.Image = ControlTools.GetStyleHatchAndColorImage(G.FillStyle, SelFillColor, inpnumOpaqueLineColor.ElementWidth, SmallIconSize.Height, True, System.Drawing.Color.Transparent)
            inpimgLineStyle.Image = ControlTools.GetStyleLineAndColorImage(G.LineStyle, System.Drawing.Color.Black, inpnumOpaqueLineColor.ElementWidth, SmallIconSize.Height, True, System.Drawing.Color.Transparent)
            ' The child's gradient preview gets the gradient color and the fill color, both
            ' already carrying their opaqueness as alpha.
            inpimgGradient.Image = ControlTools.GetGradientStyleImage(G.FormGradientAngle, SelGradientColor, inpnumOpaqueLineColor.ElementWidth, SmallIconSize.Height, SelFillColor)
            Dim SBackgroundColor As System.Drawing.Color = Definition.ColorTheme.GetThemeColor(Definition.BackgroundColor, Definition.ColorTransformation)
            Dim SBackgroundGradientColor As System.Drawing.Color = Definition.ColorTheme.GetThemeColor(Definition.BackgroundGradientColor, Definition.ColorTransformation)
            ' The background preview uses the background and background gradient colors,
            ' translated through the same color transformation but without added alpha.
            inpimgBGradient.Image = ControlTools.GetGradientStyleImage(Definition.BackgroundGradientAngle, SBackgroundColor, inpnumOpaqueLineColor.ElementWidth, SmallIconSize.Height, SBackgroundGradientColor)

            ' The captions show the pixel size of the selected box, e.g. "PNG 48 x 48" when the 48
            ' box is current.
            ribbutExportImageToClipboard.Text = "   " & CurrentIcon.Width.ToString & " x " & CurrentIcon.Height.ToString
            ribbutSaveAsPNG.Text = "PNG " & CurrentIcon.Width.ToString & " x " & CurrentIcon.Height.ToString

            inpnumOpaqueBackColor.Value = Definition.BackgroundColorOpaqueness
            inpnumOpaqueFillColor.Value = G.FillColorOpaqueness
            inpnumOpaqueLineColor.Value = G.LineColorOpaqueness


            ' ShowComposit also decides in FillBitmaps whether the current child index is passed
            ' to the renderer.
            Me.ribtogViewComposit.Pressed = ShowComposit
            ' This is the reverse of the cast in inpcmbForm_ChangeCommitted: the form value is the
            ' list index.
            Me.inpcmbForm.SelectedIndex = G.Form

            Me.inpchkBackgroundTransparent.Checked = Definition.BackgroundTransparent

            ' Auflistung der Masken für die anzeigen der Farbe nach Alterative Paar aufgrund von vordefinierten Formen
            inpchkInvertColors.Checked = Definition.ColorTransformation.HasFlag(ColorTheme.ColorThemeTransfomation.inverted)
            ' Invert and alternate are separate flags in ColorTransformation, and each checkbox
            ' shows one of them.
            inpchkAlternatePair.Checked = Definition.ColorTransformation.HasFlag(ColorTheme.ColorThemeTransfomation.alternate)
            'Div. Werte für die Größe
            inpnumHeight.Value = DevHeight
            ' DevWidth and DevHeight are the manual size, used for drawing only while
            ' AutomaticSize is off.
            inpnumWidth.Value = DevWidth
            inpchkAutomaticSize.Checked = AutomaticSize
            ' The checkbox shows the negation of FormStretchY; its handler negates it again on the
            ' way back.
            inpchkNotStretchedY.Checked = Not Definition.FormStretchY

            inpnumCharacterCode.Value = G.CharacterCode
            'Zeichensatz einsetzen, bei Zeichensatzform
            inptxtFontFamily.Text = G.CharacterFontname

            inpchkFillForm.Checked = G.FormFill
            inpchkOutlineForm.Checked = G.FormOutline
            inpnumLineThickness.Value = G.OutlineLineWidth

            ' Scaling Factor for Form
            inpnumFSize.Value = G.FormScale
            inpnumFRotation.Value = G.FormRotation
            ' Shifts are kept as fractions and shown as percent, e.g. 0.25 is shown as 25.
            inpnumFShiftX.Value = G.FormShiftX * 100.0F
            inpnumFShiftY.Value = G.FormShiftY * 100.0F
            inpnumHeightFactor.Value = G.FormHeightFactor


            ' Attribute der Farbtheme
            inpcmbFFillColor.SelectedIndex = CInt(G.FillColor)
            ' Outline color and background colors are enum values cast to list indexes, the same
            ' as the fill color above.
            inpcmbFOutlineColor.SelectedIndex = CInt(G.OutlineColor)
            inpcmbBackColor.SelectedIndex = CInt(Definition.BackgroundColor)
            inpcmbBGradientColor.SelectedIndex = CInt(Definition.BackgroundGradientColor)

            ' The labels are tinted with the transformed colors, so they match what the previews
            ' draw.
            lblFOutlineColor.ForeColor = Definition.ColorTheme.GetThemeColor(G.OutlineColor, Definition.ColorTransformation)
            lblFFillColor.ForeColor = Definition.ColorTheme.GetThemeColor(G.FillColor, Definition.ColorTransformation)
            lblBackground.ForeColor = Definition.ColorTheme.GetThemeColor(Definition.BackgroundColor, Definition.ColorTransformation)
            lblBGradientColor.ForeColor = Definition.ColorTheme.GetThemeColor(Definition.BackgroundGradientColor, Definition.ColorTransformation)

            ' Aktualisieren der Theme Buttons in der Farbauswahl
            RefreshThemeControl(inpbutDark1, Definition.ColorTheme.GetThemeColor(ColorMeaning.Text_dark_1, ColorTheme.ColorThemeTransfomation.normal))
            ' The palette buttons always use the normal transformation, so they show the theme's
            ' own colors whatever the invert and alternate settings are.
            RefreshThemeControl(inpbutBright1, Definition.ColorTheme.GetThemeColor(ColorMeaning.Text_bright_1, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutDark2, Definition.ColorTheme.GetThemeColor(ColorMeaning.Text_dark_2, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutBright2, Definition.ColorTheme.GetThemeColor(ColorMeaning.Text_bright_2, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent1, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_1, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent2, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_2, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent3, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_3, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent4, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_4, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent5, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_5, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutAccent6, Definition.ColorTheme.GetThemeColor(ColorMeaning.Accent_6, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutHyperlink, Definition.ColorTheme.GetThemeColor(ColorMeaning.Hyperlink, ColorTheme.ColorThemeTransfomation.normal))
            RefreshThemeControl(inpbutVisitedHyperlink, Definition.ColorTheme.GetThemeColor(ColorMeaning.Visited_Hyperlink, ColorTheme.ColorThemeTransfomation.normal))

            ' Betimmungen der einzelnen PictureBoxes
            FillBitmaps(Definition)

            ' Beenden des internen Aufrufs hier, alle Feldreferenzierenden Vorgänge erst hier drunter
            InternalCall = False

            ' Anpassen der Variablen an die Eigenschaften
            RefreshStatus()

        End If

    End Sub

    ''' <summary>
    ''' Aktualisiert die Buttons der Ribbons und die Verfügbarkeit der Controls
    ''' </summary>
    Private Shadows Sub RefreshStatus()

        ' The base form's status is set first; the settings below may then override it for this
        ' editor.
        MyBase.RefreshStatus()

        Dim TextPredefinedForm As String = "Erstellung aus einer vordefinierten Form"
        Dim TextForm As String = "Erstellung aus dem Zeichen eines Zeichensatzes"

        ' Passt den Text in der Liste der Die InputPanel ButtonBar an die Größe der Liste angepasst wird
        Dim OptimumWidthListBox As Integer = 0.97 * (inppanSettings.Width - 2 * inppanSettings.GroupIndent - inppanSettings.Padding.Right - inppanSettings.Padding.Left - inppanSettings.Margin.Right - inppanSettings.Margin.Left - 2 * inppanSettings.BorderThickness)
        ' A child can be deleted only while more than one exists, so the list never drops to zero
        ' children.
        ribbutDeleteCurrentForm.Enabled = Definition.Children.Count > 1

        'Gewisse Parameter sind sichtbar oder nicht
        ' Falls die Ausrichtung bereits durch die Größe des Bildes vorgewählt ist, so kann diese nicht verändert
        inpnumHeight.Enabled = Not AutomaticSize
        ' The manual size fields are locked while the size follows the window.
        inpnumWidth.Enabled = Not AutomaticSize

        OptimumWidthListBox = 0.97 * (inppanIcon.Width - 2 * inppanIcon.GroupIndent - inppanIcon.Padding.Right - inppanIcon.Padding.Left - inppanIcon.Margin.Right - inppanIcon.Margin.Left - 2 * inppanIcon.BorderThickness)
        ' Wenn FOrm transparent ist, kann keine Farbe eingestellt werden
        inpcmbBackColor.Enabled = Not CBool(Definition.BackgroundTransparent)

        ' Child 0 is shown with panSettings2 and every other child with panSettings1, so exactly
        ' one of the two panels is visible.
        Me.panSettings1.Visible = CurrentChild <> 0
        Me.panSettings2.Visible = CurrentChild = 0

        ' A predefined form enables the form list; otherwise the character code and font controls
        ' are enabled instead. These two groups are never enabled together.
        inpcmbForm.Enabled = G.IsPredefinedForm
        lblListForms.Enabled = G.IsPredefinedForm
        inpnumCharacterCode.Enabled = Not G.IsPredefinedForm
        lblCode.Enabled = Not G.IsPredefinedForm
        inptxtFontFamily.Enabled = Not G.IsPredefinedForm
        inpbutFontEditor.Enabled = Not G.IsPredefinedForm
        lblFont.Enabled = Not G.IsPredefinedForm

        ' All outline controls follow FormOutline.
        lblLineStyle.Enabled = G.FormOutline
        inpimgLineStyle.Enabled = G.FormOutline
        inpbutLineStyle.Enabled = G.FormOutline
        lblFOutlineColor.Enabled = G.FormOutline
        inpcmbFOutlineColor.Enabled = G.FormOutline
        inpnumLineThickness.Enabled = G.FormOutline
        lblLineThickness.Enabled = G.FormOutline
        lblDeckUmriss.Enabled = G.FormOutline
        inpnumOpaqueLineColor.Enabled = G.FormOutline

        inpcmbFFillColor.Enabled = G.FormFill
        lblFFillColor.Enabled = G.FormFill
        lblFillStyle.Enabled = G.FormFill
        ' The hatch pattern controls need both fill and hatch turned on; the hatch checkbox itself
        ' needs only fill.
        inpimgFillStyle.Enabled = G.FormFill AndAlso G.ApplyFillStyle
        inpbutFillStyle.Enabled = G.FormFill AndAlso G.ApplyFillStyle
        lblDeckFuellung.Enabled = G.FormFill
        inpnumOpaqueFillColor.Enabled = G.FormFill
        inpchkApplyHatch.Enabled = G.FormFill

        ' The gradient controls likewise need fill and gradient both turned on.
        inpcmbGradientColor.Enabled = G.FormFill AndAlso G.ApplyGradient
        inpnumOpaqueGradientColor.Enabled = G.FormFill AndAlso G.ApplyGradient
        inpnumGradientAngle.Enabled = G.FormFill AndAlso G.ApplyGradient

        ' Moving down needs CurrentChild > 1, so child 1 is the lowest movable place and child 0
        ' is never passed. Moving up needs a child above it; with 4 children, child 3 fails 3 < 3.
        ribbutOrderBack.Enabled = CurrentChild > 1
        ribbutOrderOneDown.Enabled = CurrentChild > 1
        ribbutOrderOneUp.Enabled = CurrentChild < Definition.Children.Count - 1
        ribbutOrderTop.Enabled = CurrentChild < Definition.Children.Count - 1

    End Sub

    ''' <summary>
    ''' Aktualisiert die SelectionGroup
    ''' </summary>
    Private Sub RefreshSelectionGroup()

        ' Erstellen der Ribbon Selection Gruppe wenn nötig
        Dim B As C1.Win.Ribbon.RibbonToggleButton = Nothing
        Dim I As Integer
        ' Buttons are created only when the group is marked dirty. Otherwise the existing buttons
        ' are kept and only refreshed in the loop below.
        If SelectionGroupDirty Then

            ' Löschen aller Einträge aus der Group
            ribgrpSelection.Items.Clear()

            ' One toggle button per child. Tag holds the child index, and both the press state and
            ' the selection handler rely on it.
            For I = 0 To Definition.Children.Count - 1

                B = New C1.Win.Ribbon.RibbonToggleButton
                ' A shared ToggleGroupName groups all selection buttons into one toggle set.
                B.ToggleGroupName = "Selection"
                B.Name = "ribtogSelection" & I.ToString
                If I = 0 Then
                    B.Text = "Hintergrund"
                Else
                    B.Text = Definition.Children(I).Name
                End If

                ' The image and text set here are replaced for every button by the loop below,
                ' which runs on each call.
                B.LargeImage = Elements.GenerateBitmap(Definition, I, 0, 0, Nothing)
                B.Tag = I
                AddHandler B.PressedButtonChanged, AddressOf ribtogSelection_Changed
                ' Hinzufügen des Eintragen in die Gruppe
                ribgrpSelection.Items.Add(B)

            Next

            ' Later calls skip the rebuild until something sets SelectionGroupDirty again.
            SelectionGroupDirty = False

        End If

        ' This runs on every refresh, so thumbnails and names follow edits to the children.
        For Each B In ribgrpSelection.Items

            ' Only the button of the current child is pressed here; other buttons are not released
            ' in this loop.
            If CInt(B.Tag) = CurrentChild Then B.Pressed = True

            ' Add Bitmap to Button
            B.LargeImage = Elements.GenerateBitmap(Definition, CInt(B.Tag), 48, 48, Nothing)

            ' Add name to each button
            If CInt(B.Tag) = 0 Then
                ' Child 0 is labelled "Icon" here, replacing the text given at creation.
                B.Text = "Icon"
            Else
                If Definition.Children(CInt(B.Tag)).IsPredefinedForm Then
                    ' Predefined forms are named through Me.Link of their form value; character
                    ' children get "Zeichen" and their code, e.g. "Zeichen 65".
                    B.Text = Me.Link(Definition.Children(CInt(B.Tag)).Form)
                Else
                    B.Text = "Zeichen " & Definition.Children(CInt(B.Tag)).CharacterCode.ToString
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Aktualisiert den optischen Zustand eines Theme Farbdruckknopfes
    ''' </summary>
    Private Sub RefreshThemeControl(ByVal Button As C1.Win.C1InputPanel.InputButton, ByVal Color As System.Drawing.Color)

        ' A 16 x 16 swatch of the color becomes the button image.
        Button.Image = ImageTools.GetColorImage(Color, 16, 16, False)
        ' The color name is followed by a run of spaces before it becomes the button text.
        Button.Text = RGBColor.FindNameOfColor(Color, True) & "                                                        "

    End Sub


    ''' <summary>
    ''' Aktualisiert den Inhalt der Picture Boxes
    ''' </summary>
    Private Sub FillBitmaps(ByVal Settings As BitmapDefinition)

        Dim TheBitMap As BitmapDefinition = Settings

        ' -1 selects the resizable preview, and each other value selects the fixed box of that
        ' size. Every value has its own Case, so the order only sets the drawing order.
        Dim BitmapSizes As Integer() = {-1, 16, 32, 24, 48, 64, 96, 128, 256}

        ' Einlesen der Bitmaps
        ' Aktualisieren der Bitmaps
        ' Falls für Bildgröße automatisch eingestellt ist, so soll der Inhaltsrahmen zur Darstellung
        ' des Icons aus dem Fenster entnommen werden
        ' Erstellen der einzelnen Bitmaps nach Größen
        If PicDragMode Then

            ' While dragging, only the resizable preview is redrawn; the fixed-size boxes keep
            ' their images.
            With TheBitMap

                ' The size comes from the window's client area or from the manual fields.
                If AutomaticSize Then
                    .Width = picResizable.ClientSize.Width
                    .Height = picResizable.ClientSize.Height
                Else
                    .Width = DevWidth
                    .Height = DevHeight
                End If

                ' Without vertical stretching, the larger side is cut down to the smaller one. For
                ' 200 x 120, Height > Width is false, so Width becomes 120 and the result is 120 x
                ' 120.
                If CBool(Not TheBitMap.FormStretchY) Then
                    ' v1.14.720, Die IniP.FormStretchY wird in eine Untergrenze umgeformt
                    If .Height > .Width Then .Height = .Width Else .Width = .Height
                End If

            End With
            ' In drag mode -1 is always passed as the child index; ShowComposit is not checked
            ' here.
            picResizable.Image = Elements.GenerateBitmap(TheBitMap, -1, 0, 0, Nothing)

        Else

            ' Outside drag mode, every size in the array is rendered into its own box.
            For I = 0 To BitmapSizes.Count - 1

                Dim TheC1Pic As C1.Win.C1Input.C1PictureBox = Nothing

                TheBitMap = Settings
                With TheBitMap
                    ' Both sides take the array value; for -1 they are set again in Case -1 below.
                    .Width = BitmapSizes(I)
                    .Height = BitmapSizes(I)
                End With

                Select Case BitmapSizes(I)

                    Case -1
                        TheC1Pic = picResizable
                        With TheBitMap

                            If AutomaticSize Then
                                .Width = picResizable.ClientSize.Width
                                .Height = picResizable.ClientSize.Height
                            Else
                                .Width = DevWidth
                                .Height = DevHeight
                            End If

                            If CBool(Not TheBitMap.FormStretchY) Then
                                ' v1.14.720, Die IniP.FormStretchY wird in eine Untergrenze umgeformt
                                If .Height > .Width Then .Height = .Width Else .Width = .Height
                            End If

                        End With

                    Case 16
                        TheC1Pic = pic16
                    Case 24
                        TheC1Pic = pic24
                    Case 32
                        TheC1Pic = pic32
                    Case 48
                        TheC1Pic = pic48
                    Case 64
                        TheC1Pic = pic64
                    Case 96
                        TheC1Pic = pic96
                    Case 128
                        TheC1Pic = pic128
                    Case 256
                        TheC1Pic = pic256

                End Select

                ' Prüfen, ob das Bild noch einmal als nachgebildetes Bild angezeigt wird.
                Dim SCurrentChild As Integer = -1
                ' The current child index is passed only while ShowComposit is on; otherwise -1 is
                ' passed, as in drag mode.
                If ShowComposit Then
                    SCurrentChild = CurrentChild
                End If

                TheC1Pic.Image = Elements.GenerateBitmap(TheBitMap, SCurrentChild, 0, 0, Nothing)

            Next

        End If

    End Sub


#End Region

#Region "Ereignisbehandlung"


    Private Sub inpcmbForm_ChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles inpcmbForm.ChangeCommitted

        ' RefreshControls sets this combo while InternalCall is true; the guard stops that from
        ' writing back into G.
        If InternalCall Then Exit Sub

        'Neuen Wert übertragen
        G.Form = CType(inpcmbForm.SelectedIndex, FormEnumeration)
        ' NewChild forces the full rebuild even when a resize flag with an unchanged size is
        ' pending.
        NewChild = True

        RefreshControls()

    End Sub

    ''' <summary>
    ''' Only the ribbon save button is wired here. A picture box sender takes the other branch,
    ''' where its margin is zeroed during the save and restored afterwards.
    ''' </summary>
    Private Sub SaveBitMaps(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutSaveAsPNG.Click

        ' Prüfen, ob das Sender-Objekt ein Button oder ein Bild aus CopyPic ist
        Dim CopyPic As C1.Win.C1Input.C1PictureBox = Nothing
        Dim SavePadding As New Padding
        Dim PictureToSave As Image = Nothing
        ' TryCast gives Nothing for any other sender. The CType below then throws unless the
        ' sender is a C1PictureBox.
        Dim CopyButton As C1.Win.Ribbon.RibbonButton = TryCast(sender, C1.Win.Ribbon.RibbonButton)

        ' Falls button aufgerufen wird, in variable Bild laden
        If CopyButton Is Nothing Then
            CopyPic = CType(sender, C1.Win.C1Input.C1PictureBox)

            ' Falls eine C1PictureBox aufgerufen wird, muss für den Einschluss des Bildes Margin und Padding 
            ' von Bild und Inhaltsrahmen auf Null gesetz werden.
            SavePadding = CopyPic.Margin
            CopyPic.Margin = New Padding(0, 0, 0, 0)
            PictureToSave = CType(sender, C1.Win.C1Input.C1PictureBox).Image
        Else
            ' The button path renders a fresh image from Definition at the size of the selected
            ' icon box.
            PictureToSave = Definition.ToBMP(CurrentIcon.Size.Width, CurrentIcon.Size.Height)
        End If

        Dim TheSaveFileDialog As New SaveFileDialog

        With TheSaveFileDialog

            Dim Extention As String = ".png"
            .CheckFileExists = False
            .CheckPathExists = False
            .DefaultExt = Extention
            .Filter = "Bild (*" & Extention & ")|*" & Extention
            .FilterIndex = 1
            .RestoreDirectory = True
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

            ' On cancel nothing is written, and the margin restore below still runs.
            If .ShowDialog() = DialogResult.OK Then
                PictureToSave.Save(.FileName, System.Drawing.Imaging.ImageFormat.Png)
            End If

        End With

        ' Falls Bild gesichert worden war, so wird dieser in den Ursprungszustand zurückgeführt.
        If Not CopyPic Is Nothing Then
            With CopyPic
                .Margin = SavePadding
            End With
        End If

    End Sub

    Private Sub CloseMe(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic16.DoubleClick
        ' Double-clicking the 16 pixel box hides the form, so the instance and its state stay
        ' alive.
        Me.Hide()
    End Sub

    Private Sub inpnumFRotation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles inpnumFRotation.ValueChanged

        If InternalCall Then Exit Sub

        ' Only a value the helper accepts as valid is written into G.
        If InputPanelTools.IsNumBoxValueValid(sender) Then
            G.FormRotation = inpnumFRotation.Value
            RefreshControls()
        End If

    End Sub

    ''' <summary>
    ''' No InternalCall guard is needed here: a click is not raised by RefreshControls setting
    ''' values.
    ''' </summary>
    Private Sub inpbutResetFRotation_Click(sender As Object, e As EventArgs) Handles inpbutResetFRotation.Click

        G.FormRotation = 0

        RefreshControls()

    End Sub

    Private Sub inpchkAutomaticSize_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkAutomaticSize.CheckedChanged

        If InternalCall Then Exit Sub
        AutomaticSize = inpchkAutomaticSize.Checked

        RefreshControls()

    End Sub

    ''' <summary>
    ''' One handler serves both size boxes, and both values are always written together.
    ''' </summary>
    Private Sub inpnumWidth_ValueChanged(sender As Object, e As EventArgs) Handles inpnumWidth.ValueChanged, inpnumHeight.ValueChanged

        If InternalCall Then Exit Sub

        ' If either box is empty, nothing changes.
        If inpnumWidth.ValueIsNull OrElse inpnumHeight.ValueIsNull Then Exit Sub

        ' Both values must lie within their box's Minimum and Maximum before either is stored, so
        ' an out-of-range entry in one box leaves both sizes unchanged.
        If inpnumHeight.Value >= inpnumHeight.Minimum AndAlso inpnumHeight.Value <= inpnumHeight.Maximum Then
            If inpnumWidth.Value >= inpnumWidth.Minimum AndAlso inpnumWidth.Value <= inpnumWidth.Maximum Then
                DevWidth = inpnumWidth.Value
                DevHeight = inpnumHeight.Value
                RefreshControls()
            End If
        End If

    End Sub

    Private Sub inpchkNotStretchedY_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkNotStretchedY.CheckedChanged

        If InternalCall Then Exit Sub

        ' Beim Abschalten der Überschreibung durch die Querformate ist ein Refresh der Picture Box nötig.
        Definition.FormStretchY = Not inpchkNotStretchedY.Checked
        ' The picture container is repainted before the rebuild.
        conPictures.Refresh()
        RefreshControls()

    End Sub

#Region "Handling SplitPanel Resize Events"

    Private Sub conPictures_SplitterMoving(sender As Object, e As SplitterCancelEventArgs) Handles conMain.SplitterMoving, conPictures.SplitterMoving
        ' The flag lets RefreshControls skip the rebuild when picResizable keeps its size.
        ResizeEvent = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Several containers may resize together. Only the first refresh that sees a new picResizable
    ''' size redraws; the later ones find OSize equal and skip.
    ''' </summary>
    Private Sub OnResizeContainers(sender As Object, e As EventArgs) Handles conMain.Resize, conPictures.Resize, panIcons.Resize, panDevelop.Resize, picResizable.ClientSizeChanged
        ResizeEvent = True
        RefreshControls()
    End Sub

#End Region


    Private Sub BitmapEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        InitializeControl()
        ' IAmLoaded is set after InitializeControl and before the first refresh. Until then,
        ' RefreshControls returns early for every resize event.
        IAmLoaded = True
        RefreshControls()

    End Sub

    Private Sub inpbutLoadColorTheme_Click(sender As Object, e As EventArgs) Handles inpbutLoadColorTheme.Click

        ' Only a notice is shown; no theme is loaded.
        MSGBox("Die Option zum Laden von Entwurfsfarben bei Installierten MS Office ist noch nicht umgesetzt.", MsgBoxStyle.Information, Nothing, "", "")

    End Sub

    Private Sub inpcmbColorTheme_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbColorTheme.ChangeCommitted

        If InternalCall Then Exit Sub

        CurrentStandardColorTheme = inpcmbColorTheme.SelectedIndex
        ' A new ColorTheme built from the chosen index replaces the definition's theme. The
        ' refresh then recolors every preview, label and palette button.
        Definition.ColorTheme = New ColorTheme(CurrentStandardColorTheme)
        RefreshControls()

    End Sub


#End Region

End Class
End Namespace
