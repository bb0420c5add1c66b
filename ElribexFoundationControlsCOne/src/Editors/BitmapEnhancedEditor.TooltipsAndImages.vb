Option Strict On
Option Explicit On
Option Infer Off
Imports Elribex.Foundation.Controls.Bitmaps
Imports C1.Win
Imports C1.Win.Ribbon
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Command
Imports C1.Win.C1List

Namespace Editors

    Partial Public Class BitmapEnhancedEditor
        Inherits ccBaseRibbonForm


        ''' <summary>
        ''' Declared Shadows, not Overrides, so a call made through a base-type reference runs only
        ''' the base version. This version runs only where code typed as this class calls it. The
        ''' base tooltips are set first, so every entry below is applied after them.
        ''' </summary>
        Private Shadows Sub SetTooltips()
            ' Entries are ordered block by block: the Icon tab and its groups, then the Start tab,
            ' the settings panel, the icon panel, and last the ribbon bars, containers and preview
            ' pictures. A new control's entry belongs in its block.
            MyBase.SetTooltips()
            SetToolTip(ribtabIcon, "Öffnet die Registerkarte zur Auswahl und Zusammensetzung der Icons")
            ' Ribbon groups use the two-string form of SetToolTip. Both strings are empty here and
            ' in every other group entry except ribgrpSelection, which fills only the first
            ' string.
            SetToolTip(ribgrpAddChildDefinition, "", "")
            SetToolTip(ribbutAddForm, "Hinzufügen einer vordefinierten Form")
            SetToolTip(ribbutAddCharacter, "Hinzufügen eines Zeichens zu seinem Zeichensatz (Font) ")
            SetToolTip(ribbutAddFromResource, "Hinzufügen aus den Ressourcen des Programms ")
            SetToolTip(ribbutDuplicateChild, "Das gerade ausgewählte Teilbild als Duplikat neu anfügen ")
            SetToolTip(ribgrpOrder, "", "")
            SetToolTip(ribbutOrderTop, "Das ausgewählte Teilbild in den Vordergrund bringen ")
            SetToolTip(ribbutOrderBack, "Das ausgewählte Teilbild in den Hintergrund bringen ")
            SetToolTip(ribbutOrderOneUp, "Das ausgewählte Teilbild eine Ebene nach oben bringen ")
            SetToolTip(ribbutOrderOneDown, "Das ausgewählte Teilbild eine Ebene nach unten bringen ")
            SetToolTip(ribgrpView, "", "")
            SetToolTip(ribtogViewComposit, "Umschalten zwischen der Ansicht des Teilbildes und des gesamten Icons ")
            SetToolTip(ribgrpDelete, "", "")
            SetToolTip(ribbutDeleteCurrentForm, "Löschen des ausgewählten Teilbildes ")
            SetToolTip(ribgrpSelection, "Anzeige der ausgewählten Formen und Zeichen.", "")
            ' The Start tab gets a single empty string, while ribtabIcon above carries a text, so
            ' only the Icon tab has a tab-level tooltip text.
            SetToolTip(ribtabStart, "")
            SetToolTip(ribgrpXMLFile, "", "")
            SetToolTip(ribbutNew, "Erzeugt ein neues Icon (löscht dabei alle bisherigen Einstellungen.) ")
            SetToolTip(ribbutIconLoad, "Lädt ein Icon aus den Dateisystem als XML-Datei ")
            SetToolTip(ribbutLoadXMLFromClipboard, "Lädt ein Icon aus einem XML-Code in der Zwischenablage ")
            SetToolTip(ribbutLoadFromResource, "Lädt ein Icon aus den Ressourcen des Programms ")
            SetToolTip(ribgrpExportClipboard, "", "")
            SetToolTip(ribbutExportXMLToClipboard, "Kopiert das aktuelle Icon als XML Code in die Zwischenablage ")
            SetToolTip(ribbutExportImageToClipboard, "Kopiert das aktuelle Icon als PNG Bild in die Zwischenablage")
            SetToolTip(ribgrpSave, "", "")
            SetToolTip(ribbutSaveAsXML, "Speichert das aktuelle Icon als XML Code in eine Datei ")
            SetToolTip(ribbutSaveAsPNG, "Speichert das aktuelle Icon als PNG Datei ")
            ' This text names the sizes 16, 24, 32, 48, 64, 128 and 256 and says '_' plus the size
            ' is appended to the chosen file name. It has to be edited by hand whenever the set of
            ' exported sizes or the naming changes, because nothing ties the text to the export
            ' code.
            SetToolTip(ribbutSavaAllIconSize, "Kopiert alle Größen des Icons (16, 24, 32, 48, 64, 128 und 256 Pixel mit einem vorgebbaren Dateinamen, der um '_[Iconsize] ergänzt wird.")
            SetToolTip(ribbutSaveAsZip, "Speichert alle Datien als ZIP-Datei.")
            ' The settings panel starts here. Only a handful of its controls carry text. The rest
            ' pass an empty string, so giving one of them a tooltip means replacing its empty
            ' string in place rather than adding a new call.
            SetToolTip(inppanSettings, "")
            SetToolTip(inpgrpSelection, "")
            SetToolTip(lblListForms, "")
            SetToolTip(inpcmbForm, "Auswahl der Form")
            SetToolTip(lblFont, "")
            SetToolTip(inptxtFontFamily, "Name der ausgewählten Schrift")
            SetToolTip(inpbutFontEditor, "Aufruf des Zeichensatz-Dialoges zur Auswahl eines Zeichens")
            SetToolTip(lblCode, "")
            SetToolTip(inpnumCharacterCode, "")
            SetToolTip(lblResolutionFrom, "")
            SetToolTip(inpnumResolutionFrom, "")
            SetToolTip(lblResolutionUpTo, "")
            SetToolTip(inpnumResolutionUpTo, "")
            ' The numbered group headers appear in the order 6, 1, 3, 10, 11, 4, 7, 8, 9, so a
            ' header is found by searching for its name, not by its number.
            SetToolTip(InputGroupHeader6, "")
            ' Within the outline block, the check box, the colour label and combo, the opacity and
            ' thickness fields and the line-style button carry text. The remaining labels and the
            ' line-style image pass empty strings.
            SetToolTip(inpchkOutlineForm, "Umriss ein- oder ausblenden.")
            SetToolTip(lblFOutlineColor, "Beispiel für Umrissfarbe.")
            SetToolTip(inpcmbFOutlineColor, "Auswahl der Umrissfarbe")
            SetToolTip(lblDeckUmriss, "")
            SetToolTip(inpnumOpaqueLineColor, "Deckkraft der Umrissfarbe in % einstellen.")
            SetToolTip(lblLineThickness, "")
            SetToolTip(inpnumLineThickness, "Stärke der Umrisslinie verändern")
            SetToolTip(lblLineStyle, "")
            SetToolTip(inpimgLineStyle, "")
            SetToolTip(inpbutLineStyle, "Aufruf des Dialogs zur Auswahl der Strichelung.")
            SetToolTip(InputGroupHeader1, "")
            ' From the fill block down to the end of this method, every entry passes an empty
            ' string. The last control here with text is inpbutLineStyle above.
            SetToolTip(inpchkFillForm, "")
            SetToolTip(lblFFillColor, "")
            SetToolTip(inpcmbFFillColor, "")
            SetToolTip(lblDeckFuellung, "")
            SetToolTip(inpnumOpaqueFillColor, "")
            SetToolTip(inpchkApplyHatch, "")
            SetToolTip(lblFillStyle, "")
            SetToolTip(inpimgFillStyle, "")
            SetToolTip(inpbutFillStyle, "")
            SetToolTip(inpchkApplyGradient, "")
            SetToolTip(lblGradient, "")
            SetToolTip(inpimgGradient, "")
            SetToolTip(lblGradientColor, "")
            SetToolTip(inpcmbGradientColor, "")
            SetToolTip(lblGradientAngle, "")
            SetToolTip(inpnumGradientAngle, "")
            SetToolTip(lblDeckGradient, "")
            SetToolTip(inpnumOpaqueGradientColor, "")
            SetToolTip(InputGroupHeader3, "")
            SetToolTip(lblFRight, "")
            SetToolTip(inpnumFShiftX, "")
            SetToolTip(inpbutFResetShift, "")
            SetToolTip(lblFDown, "")
            SetToolTip(inpnumFShiftY, "")
            SetToolTip(InputGroupHeader10, "")
            SetToolTip(lblFSize, "")
            SetToolTip(inpnumFSize, "")
            SetToolTip(inpbutFResetSize, "")
            SetToolTip(lblHeightFactor, "")
            SetToolTip(inpnumHeightFactor, "")
            SetToolTip(inpbutResetHeightFactor, "")
            SetToolTip(lblFRotation, "")
            SetToolTip(inpnumFRotation, "")
            SetToolTip(inpbutResetFRotation, "")
            SetToolTip(InputGroupHeader11, "")
            SetToolTip(inpchkFlipX, "")
            SetToolTip(inpchkFlipY, "")
            ' The icon panel block covers background colour and gradient, size, colour theme and
            ' theme options. Every call in it passes an empty string.
            SetToolTip(inppanIcon, "")
            SetToolTip(InputGroupHeader4, "")
            SetToolTip(inpchkBackgroundTransparent, "")
            SetToolTip(lblBackground, "")
            SetToolTip(inpcmbBackColor, "")
            SetToolTip(lblDeckHintergrund, "")
            SetToolTip(inpnumOpaqueBackColor, "")
            SetToolTip(inpchkBApplyGradient, "")
            SetToolTip(lblBGradient, "")
            SetToolTip(inpimgBGradient, "")
            SetToolTip(lblBGradientColor, "")
            SetToolTip(inpcmbBGradientColor, "")
            SetToolTip(lblBGradientAngle, "")
            SetToolTip(inpnumBGradientAngle, "")
            SetToolTip(lblBGradientOpaqueness, "")
            SetToolTip(inpnumBGradientOpaqueness, "")
            SetToolTip(InputGroupHeader7, "")
            SetToolTip(inpchkNotStretchedY, "")
            SetToolTip(inpchkAutomaticSize, "")
            SetToolTip(lblWidth, "")
            SetToolTip(inpnumWidth, "")
            SetToolTip(lblHeight, "")
            SetToolTip(inpnumHeight, "")
            SetToolTip(InputGroupHeader8, "")
            SetToolTip(lblColorScheme, "")
            SetToolTip(inpcmbColorTheme, "")
            SetToolTip(inpbutLoadColorTheme, "")
            SetToolTip(lblDark1, "")
            SetToolTip(inpbutDark1, "")
            SetToolTip(lblBright1, "")
            SetToolTip(inpbutBright1, "")
            SetToolTip(lblDark2, "")
            SetToolTip(inpbutDark2, "")
            SetToolTip(lblBright2, "")
            SetToolTip(inpbutBright2, "")
            SetToolTip(lblAccent1, "")
            SetToolTip(inpbutAccent1, "")
            SetToolTip(lblAccent2, "")
            SetToolTip(inpbutAccent2, "")
            SetToolTip(lblAccent3, "")
            SetToolTip(inpbutAccent3, "")
            SetToolTip(lblAccent4, "")
            SetToolTip(inpbutAccent4, "")
            SetToolTip(lblAccent5, "")
            SetToolTip(inpbutAccent5, "")
            SetToolTip(lblAccent6, "")
            SetToolTip(inpbutAccent6, "")
            SetToolTip(lblHyperlink, "")
            SetToolTip(inpbutHyperlink, "")
            SetToolTip(lblVisitedHyperlink, "")
            SetToolTip(inpbutVisitedHyperlink, "")
            SetToolTip(InputGroupHeader9, "")
            SetToolTip(inpchkAlternatePair, "")
            SetToolTip(inpchkInvertColors, "")
            SetToolTip(inpchkColorThemeImportant, "")
            ' The ribbon bars, layout containers and preview boxes close the list, each with an
            ' empty string. They are listed so that a text can be added later without a new call.
            SetToolTip(C1Ribbon1, "")
            SetToolTip(RibbonApplicationMenu1, "")
            SetToolTip(RibbonBottomToolBar1, "")
            SetToolTip(RibbonConfigToolBar1, "")
            SetToolTip(RibbonQat1, "")
            SetToolTip(RibbonTopToolBar1, "")
            SetToolTip(conSuper, "")
            SetToolTip(panSuperContent, "")
            SetToolTip(conMain, "")
            SetToolTip(panView, "")
            SetToolTip(conPictures, "")
            SetToolTip(panIcons, "")
            ' The preview labels and pictures are listed in no size order (24, 96, 48, then 128,
            ' 256, 64, 32, 16). Check the whole block before adding or removing one size. A pic96
            ' box exists here although the save-all text at ribbutSavaAllIconSize does not name
            ' 96.
            SetToolTip(pic24, "")
            SetToolTip(lbl24, "")
            SetToolTip(lbl96, "")
            SetToolTip(pic96, "")
            SetToolTip(lbl48, "")
            SetToolTip(pic48, "")
            SetToolTip(lbl128, "")
            SetToolTip(lbl256, "")
            SetToolTip(lbl64, "")
            SetToolTip(lbl32, "")
            SetToolTip(lbl16, "")
            SetToolTip(pic16, "")
            SetToolTip(pic32, "")
            SetToolTip(pic64, "")
            SetToolTip(pic128, "")
            SetToolTip(pic256, "")
            SetToolTip(panDevelop, "")
            SetToolTip(picResizable, "")
            SetToolTip(panSettings1, "")
            SetToolTip(panSettings2, "")
            SetToolTip(panStatus, "")
        End Sub

        ''' <summary>
        ''' Shadows, like SetTooltips: it is reached only through this class, and the base images
        ''' are applied before the ones below.
        ''' </summary>
        Private Shadows Sub SetImages()
            ' Every SetImage call in this method passes the same trailing 0, False, False, False.
            ' Only the control and the image differ from line to line, so a new entry can copy any
            ' existing line.
            MyBase.SetImages()
            ' Buttons that open a further dialog share the OpenEditor image. The reset buttons
            ' beside the shift, size, rotation and height-factor fields share Reset, so changing
            ' either image in the resources changes all of those buttons at once.
            SetImage(inpbutLineStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFillStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFontEditor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFResetSize, Elribex.Resources.External.SYVORAIcons.Reset, 0, False, False, False)
            SetImage(inpbutResetFRotation, Elribex.Resources.External.SYVORAIcons.Reset, 0, False, False, False)
            SetImage(inpbutFResetShift, Elribex.Resources.External.SYVORAIcons.Reset, 0, False, False, False)
            SetImage(inpbutResetHeightFactor, Elribex.Resources.External.SYVORAIcons.Reset, 0, False, False, False)
            SetImage(inpbutLoadColorTheme, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            ' From here, inpbutLineStyle, inpbutFillStyle, inpbutFontEditor and inpbutFResetShift
            ' are passed to SetImage a second time with the same arguments as above. A change to
            ' one of their images has to be made in both places, or the later call decides what is
            ' shown.
            SetImage(inpbutLineStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFillStyle, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFontEditor, Elribex.Resources.External.SYVORAIcons.OpenEditor, 0, False, False, False)
            SetImage(inpbutFResetShift, Elribex.Resources.External.SYVORAIcons.Reset, 0, False, False, False)
            ' ribbutAddFromResource uses Resourcen while ribbutLoadFromResource uses
            ' dia_mon_Resourcen. These are two separate images, so changing one does not change
            ' the other.
            SetImage(ribbutAddCharacter, Elribex.Resources.External.SYVORAIcons.dia_mon_Symbol, 0, False, False, False)
            SetImage(ribbutAddForm, Elribex.Resources.External.SYVORAIcons.dia_mon_Shapes, 0, False, False, False)
            SetImage(ribbutAddFromResource, Elribex.Resources.External.SYVORAIcons.Resourcen, 0, False, False, False)
            SetImage(ribbutLoadFromResource, Elribex.Resources.External.SYVORAIcons.dia_mon_Resourcen, 0, False, False, False)
            SetImage(ribbutDuplicateChild, Elribex.Resources.External.SYVORAIcons.dia_mon_Clone, 0, False, False, False)
            SetImage(ribtogViewComposit, Elribex.Resources.External.SYVORAIcons.dia_mon_SelectOneOfARow, 0, False, False, False)
            SetImage(ribbutLoadXMLFromClipboard, Elribex.Resources.External.SYVORAIcons.dia_mon_InsertXMLFromClipboard, 0, False, False, False)
            SetImage(ribbutExportXMLToClipboard, Elribex.Resources.External.SYVORAIcons.dia_mon_CopyXMLToClipboard, 0, False, False, False)
            SetImage(ribbutDeleteCurrentForm, Elribex.Resources.External.SYVORAIcons.dia_mon_ToTrash, 0, False, False, False)
            SetImage(ribbutNew, Elribex.Resources.External.SYVORAIcons.dia_mon_New, 0, False, False, False)
            SetImage(ribbutSaveAsPNG, Elribex.Resources.External.SYVORAIcons.dia_mon_SaveAsImage, 0, False, False, False)
            SetImage(ribbutSaveAsXML, Elribex.Resources.External.SYVORAIcons.dia_mon_SaveAsXML, 0, False, False, False)
            SetImage(ribbutIconLoad, Elribex.Resources.External.SYVORAIcons.dia_mon_LoadIcon, 0, False, False, False)
            ' ribbutIconLoadFromZip receives an image here but has no entry in SetTooltips, so it
            ' gets neither a text nor an empty string from that method.
            SetImage(ribbutIconLoadFromZip, Elribex.Resources.External.SYVORAIcons.dia_mon_LoadIconFromZip, 0, False, False, False)
            SetImage(ribbutExportImageToClipboard, Elribex.Resources.External.SYVORAIcons.dia_mon_CopyPNGToClipboard, 0, False, False, False)
            SetImage(ribbutSavaAllIconSize, Elribex.Resources.External.SYVORAIcons.dia_mon_SaveAllIconSize, 0, False, False, False)
            ' ribbutSavaAllIconSize is passed to SetImage twice in a row with different images.
            ' Whatever image that button ends up showing is decided by this later call, so both
            ' lines must be considered when changing its icon.
            SetImage(ribbutSavaAllIconSize, Elribex.Resources.External.SYVORAIcons.IconEditorAllPNG, 0, False, False, False)
            SetImage(ribbutSaveAsZip, Elribex.Resources.External.SYVORAIcons.IconEditorAllZipped, 0, False, False, False)
            ' ribbutAddCharacter was already given this same image at the start of the ribbon
            ' entries. Editing only one of the two lines leaves the other one in effect.
            SetImage(ribbutAddCharacter, Elribex.Resources.External.SYVORAIcons.dia_mon_Symbol, 0, False, False, False)
        End Sub
        ''' <summary>
        ''' MyBase.ProcessCmdKey is never called here, so every command key goes through
        ''' ProcessSpecialKeys alone. Any handling the base form should still do must happen inside
        ''' that call. Returning True tells Windows Forms the key was handled and stops it from
        ''' reaching the focused control.
        ''' </summary>
        Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, ByVal KeyData As System.Windows.Forms.Keys) As Boolean
            ' The result of ProcessSpecialKeys is passed back unchanged. False lets Windows Forms
            ' continue its normal key processing, so the key can still reach the focused control's
            ' own key handling.
            Return ProcessSpecialKeys(Message, KeyData)
        End Function

        ''' <summary>
        ''' Builds the list of predefined shapes and preselects the first entry. Combo items are
        ''' appended, never cleared, so this must run once per form instance or every entry appears
        ''' twice.
        ''' </summary>
        Private Sub FillList()
            ' Link is replaced on each call, so it only ever holds the shapes added below.
            ' Dictionary.Add throws ArgumentException on a repeated key, so each FormEnumeration
            ' value may be listed only once.
            Link = New Dictionary(Of FormEnumeration, String)
            ' The none entry is added first so that it takes combo position 0, which is the entry
            ' selected at the end of this method. Moving this line would change which shape is
            ' preselected.
            Link.Add(FormEnumeration.none, "-")
            Link.Add(FormEnumeration.Elribex_Logo_CC, "Elribex Logo")
            Link.Add(FormEnumeration.Elribex_C_Arrow, "C mit Pfeil")
            Link.Add(FormEnumeration.Elribex_Avatar_Basic, "Elribex Avatar")
            Link.Add(FormEnumeration.Windrose, "Windrose")
            Link.Add(FormEnumeration.Elribex_C, "Elribex C")
            ' A new shape is added with one more Link.Add line here. Added after Arrow, it becomes
            ' the eighth entry and gets position 7 in the combo, with no other change needed in
            ' the loop below.
            Link.Add(FormEnumeration.Arrow, "Pfeil")

            ' The number stored with each option is its position in the combo, not the numeric
            ' value of the FormEnumeration. With the seven entries above, Empty gets 0 and Arrow
            ' gets 6. Code that reads the option back must map the position through Link's key
            ' order, not cast it to FormEnumeration.
            Dim Index As Integer = 0

            ' Positions follow the enumeration order of Link.Keys. With only Add calls and no
            ' removals, a Dictionary yields keys in insertion order in practice, though the type
            ' does not guarantee that order.
            For Each Form As FormEnumeration In Link.Keys
                ' The visible text comes from Elements.GetDescriptionOfForm, not from the string
                ' stored in Link. Changing a Link value does not change what the combo shows.
                Dim NewOption As New InputOptionForC1WithObject(Elements.GetDescriptionOfForm(Form), Index)
                ' Items.Add appends, so each option lands at the position given by Index. For
                ' example, Elribex_C_Arrow is the third key, so it is added with Index 2 and sits
                ' at combo position 2.
                inpcmbForm.Items.Add(NewOption)
                ' Index always equals the number of options added in this call. It matches the
                ' combo position only because the combo is expected to start empty.
                Index += 1
            Next
            inpcmbForm.DisableOnNoData = False

            ' Both lines select the Empty entry ("-"), so no shape is chosen until the user picks
            ' one. Items(0) exists here because the loop above always adds seven options.
            inpcmbForm.SelectedIndex = 0
            inpcmbForm.SelectedItem = inpcmbForm.Items(0)
        End Sub


    End Class

End Namespace
