Imports System.Drawing.Drawing2D
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Cartographics

Namespace ccGMAP
Partial Public Class MapLabelEditor
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    ''' <summary>
    ''' AsPropertyTab defaults to False, so a plain New() builds the stand-alone editor window.
    ''' </summary>
    Public Sub New(Optional ByVal AsPropertyTab As Boolean = False)
        ' The base ribbon form is constructed first, then InitializeComponent creates the designer
        ' controls. Code that touches a control must come after InitializeComponent, because the
        ' WithEvents fields are Nothing until then.
        MyBase.New()
        InitializeComponent()
        ' The mode flag is stored before InitializeControl runs, so that call and anything it
        ' triggers already see whether the editor is hosted as a property tab.
        _PropertyTabView = AsPropertyTab

        ' This runs last in the constructor, after the controls exist and the mode flag is set.
        InitializeControl(False)

    End Sub

    ''' <summary>
    ''' Assigns one hover hint per control, with German hint texts. Controls that have no hint text
    ''' yet get an empty string, so every control on the form has an entry. A control added to the
    ''' designer needs its own line here to take part.
    ''' </summary>
    Private Sub SetToolTippsFromSmartDocumenter()
        ' Every entry passes a control even when its text is empty, so giving a control a hint
        ' only means changing the string on its existing line. No new call is needed.
        SetToolTip(Me.grdFont1, "")
        SetToolTip(Me.grdFont2, "")
        SetToolTip(Me.inppanLabelbox, "")
        ' Hint texts are passed exactly as written, including any leading or trailing spaces.
        SetToolTip(Me.inpgrpHatchStyle, "Bearbeitung der Labelfläche")
        ' Labels and buttons come in pairs. The label's hint names what is edited (fill mode, fill
        ' colour, background colour), and the following button's hint says that clicking it opens
        ' the tab for that choice.
        SetToolTip(Me.inplblFillmode, "Bearbeitung der Flächenfüllung")
        SetToolTip(Me.inpbutHatch, "Durch anklicken öffnet sich die Registerkarte zur Bearbeitung der Flächenfüllung")
        SetToolTip(Me.inplblFillColor, "Bearbeitung der Füllfarbe")
        SetToolTip(Me.inpbutHatchForeColor, "Durch anklicken öffnet sich die Registerkarte zur Auswahl der Füllfarbe")
        SetToolTip(Me.inplblBackground, "Bearbeitung der Hintergrundfarbe")
        SetToolTip(Me.inpbutHatchBackgroundColor, " Durch anklicken öffnet sich die Registerkarte zur Auswahl der Hintergrundfarbe ")
        SetToolTip(Me.InputGroupHeader3, "")
        ' The frame group follows the same label and button pairing, for outline colour, stroke
        ' width and dash style. Each topic has one label hint and one button hint.
        SetToolTip(Me.InputLabel4, "Eingabe der Umrandungsfarbe")
        SetToolTip(Me.inpbutPenColor, "Du<rch anklicken öffnet sich die Registerkarte zur Farbauswahl für die Umrandung")
        SetToolTip(Me.InputLabel5, "Eingabe der Strichbreite")
        SetToolTip(Me.inpbutPenThickness, "Durch anklicken öffnet sich die Registerkarte zur Auswahl der Strichbreite")
        SetToolTip(Me.InputLabel6, "Eingabe der Strichelung")
        SetToolTip(Me.inpbutDashStyle, "Durch anklicken öffnet sich die Registerkarte zur Auswahl der Strichelung")
        SetToolTip(Me.inppanBoxtext, "")
        SetToolTip(Me.inpgrpLabeltext, "")
        SetToolTip(Me.inpgrpFont, "")
        SetToolTip(Me.inppanSymbol, "")
        SetToolTip(Me.inpimgBrush, "")
        SetToolTip(Me.inpimgPen, "")
        SetToolTip(Me.InputGroupHeader4, "")
        SetToolTip(Me.InputLabel1, "")
        ' In this group only inpnumRadius gets a text. InputGroupHeader4 and InputLabel1 just
        ' before it get empty ones.
        SetToolTip(Me.inpnumRadius, "Ändern und Anzeige des Rahhmenradius")
        SetToolTip(Me.inppanText, "")
        SetToolTip(Me.InputGroupHeader7, "")
        SetToolTip(Me.InputLabel8, "Eingabe des Labeltextes")
        SetToolTip(Me.InputGroupHeader8, "")
        SetToolTip(Me.InputLabel9, "Bearbeitung der Schriftart")
        ' inpcmbTextFont here and inpcmbFontText further down get identical hint texts in two
        ' separate calls. Changing one string leaves the other as it was, so both must be edited
        ' to keep them alike.
        SetToolTip(Me.inpcmbTextFont, "Durch anklicken öffnet sich die Auswahl der Schriftarten")
        ' Italic, bold and underline boxes are set here, and strikeout is set further down. These
        ' four check boxes match the four combinable flag bits of FontStyle.
        SetToolTip(Me.inpchkTextFontItalic, "Formatiert den Text kursiv")
        SetToolTip(Me.inpchkTextFontBold, "Formatiert den Text Text fett")
        SetToolTip(Me.inpchkTextFontUnderline, "Formatiert den Text unterstrichen")
        SetToolTip(Me.InputLabel2, "")
        SetToolTip(Me.InputLabel7, "")
        SetToolTip(Me.inpcmbFontText, "Durch anklicken öffnet sich die Auswahl der Schriftarten")
        SetToolTip(Me.InputGroupHeader6, "")
        SetToolTip(Me.InputCheckBox1, "")
        SetToolTip(Me.InputCheckBox2, "")
        SetToolTip(Me.InputCheckBox3, "")
        SetToolTip(Me.InputCheckBox4, "")
        SetToolTip(Me.InputRadioButton1, "")
        SetToolTip(Me.InputRadioButton2, "")
        SetToolTip(Me.InputRadioButton3, "")
        SetToolTip(Me.InputLabel10, "Bearbeitung der Schriftgröße")
        SetToolTip(Me.InputLabel11, "Bearbeitung der Schriftfarbe")
        SetToolTip(Me.inpbutTextFontColor, "Durch anklicken öffnet sich die Auswahl der Schriftfarben")
        SetToolTip(Me.inptxtTextInBox, "Eingabefeld für den Text des Labels")
        SetToolTip(Me.inpimgBoxTextColor, "Zeigt die gewählte Schriftfarbe an")
        ' The shape selection is described here. The BoxShape enum it relates to has seven values,
        ' from Rectangle to CircledBox.
        SetToolTip(Me.InputLabel12, "Formauswahl")
        SetToolTip(Me.inpcmbBoxShape, "Durch anklicken öffnet sich die Auswahl zur Änderung der Form")
        SetToolTip(Me.InputLabel13, "Bearbeitung des Schriftstils")
        ' The vertical options come next: top, centre and bottom. StringAlignment, the type of the
        ' alignment fields, has exactly three values, so three options cover every value.
        SetToolTip(Me.InputLabel14, "Veränderung der vertikalen Ausrichtung des Textes")
        SetToolTip(Me.InputGroupHeader9, "Eingaben zur Ausrichtung des Textes")
        SetToolTip(Me.inpoptVertAlingTop, "Verschieben des Textes nach oben")
        SetToolTip(Me.inpoptVertAlingCenter, "Verschieben des Textes in die Mitte")
        SetToolTip(Me.inpoptVertAlingBottom, "Verschieben des Textes nach unten")
        ' Horizontal alignment uses the same three-option pattern, with left, centre and right.
        SetToolTip(Me.InputLabel15, "Veränderung der horizontalen Ausrichtung des Textes")
        SetToolTip(Me.inpoptHorzLeft, "Verschieben des Textes  nach links")
        SetToolTip(Me.inpoptHorzCenter, "Verschieben des Textes in die Mitte ")
        SetToolTip(Me.inpoptHorzRight, "Verschieben des Textes nach rechts")
        SetToolTip(Me.InputGroupHeader10, "")
        ' From here through the symbol controls, every hint is empty, down to inpbutSelector and
        ' inpnumFontTextSize.
        SetToolTip(Me.inplblSymbolCharacter, "")
        SetToolTip(Me.inplblCharacter, "")
        SetToolTip(Me.InputLabel3, "")
        SetToolTip(Me.inpnumSymbolSize, "")
        SetToolTip(Me.InputGroupHeader11, "")
        SetToolTip(Me.inpimgSymbolFillColor, "")
        SetToolTip(Me.InputLabel20, "")
        SetToolTip(Me.inpbutSymbolFillColor, "")
        SetToolTip(Me.inpimgSymbolOutline, "")
        SetToolTip(Me.InputLabel21, "")
        SetToolTip(Me.inpbutSymbolOutlineColor, "")
        SetToolTip(Me.InputLabel22, "")
        SetToolTip(Me.inpbutSymbolOutlineWidth, "")
        SetToolTip(Me.InputLabel23, "")
        SetToolTip(Me.inpbutSymbolLineDash, "")
        SetToolTip(Me.InputGroupHeader12, "")
        SetToolTip(Me.InputGroupHeader13, "")
        SetToolTip(Me.InputLabel16, "")
        SetToolTip(Me.inpnumSymbolRotation, "")
        SetToolTip(Me.inpchkDoFillsymbol, "")
        SetToolTip(Me.inpchhDoOutlineSymbol, "")
        SetToolTip(Me.inpbutSelector, "")
        SetToolTip(Me.inpnumFontTextSize, "")
        SetToolTip(Me.InputGroupHeader1, "")
        ' The position group has one distance input (inpnumShift) and nine option buttons, one per
        ' compass position.
        SetToolTip(Me.InputLabel18, "Abstand des Labels")
        SetToolTip(Me.inpnumShift, "Verändern und Anzeigen des Abstandes")
        ' The option names NW, N, NO, W, C, O, SW, S and SO are the same short names the Compass
        ' enum declares as aliases. For example, NO is north-east and SO is south-east, and each
        ' hint names that direction in German.
        SetToolTip(Me.inpoptNW, "Anklicken setzt das Label auf Nordwest")
        SetToolTip(Me.inpoptN, " Anklicken setzt das Label auf Nord ")
        SetToolTip(Me.inpoptNO, " Anklicken setzt das Label auf Nordost ")
        SetToolTip(Me.inpoptW, " Anklicken setzt das Label auf West ")
        SetToolTip(Me.inpoptC, " Anklicken setzt das Label in das Centrum ")
        SetToolTip(Me.inpoptO, " Anklicken setzt das Label auf Ost ")
        SetToolTip(Me.inpoptSW, " Anklicken setzt das Label auf Südwest ")
        SetToolTip(Me.inpoptS, " Anklicken setzt das Label auf Süden ")
        SetToolTip(Me.inpoptSO, " Anklicken setzt das Label auf Südost ")
        SetToolTip(Me.InputLabel19, "")
        SetToolTip(Me.inpnumSymbolShiftX, "")
        SetToolTip(Me.InputLabel24, "")
        SetToolTip(Me.inpnumSymbolShiftY, "")
        ' inpchkDoFillBox, inpchkDoOutlineBox and inpchkDoJoin share one hint sentence that
        ' differs only in spaces. This one has a trailing space, the outline box has a leading and
        ' a trailing space, and the join box has none.
        SetToolTip(Me.inpchkDoFillBox, "Durch anklicken werden die gewählten Bearbeitungen angewendet ")
        SetToolTip(Me.InputLabel25, "")
        SetToolTip(Me.inpchkDoOutlineBox, " Durch anklicken werden die gewählten Bearbeitungen angewendet ")
        SetToolTip(Me.InputLabel26, "")
        SetToolTip(Me.InputLabel17, "")
        SetToolTip(Me.InputLabel27, "")
        SetToolTip(Me.InputLabel28, "")
        SetToolTip(Me.InputLabel29, "")
        SetToolTip(Me.InputLabel30, "")
        SetToolTip(Me.inpchkTextFontStrikeout, "Formatiert den Tex durchgestrichen")
        SetToolTip(Me.inpchkDoJoin, "Durch anklicken werden die gewählten Bearbeitungen angewendet")
        ' The picture section, from inppanPicture down to the three reset buttons, gives every
        ' control an empty hint.
        SetToolTip(Me.inppanPicture, "")
        SetToolTip(Me.InputGroupHeader2, "")
        SetToolTip(Me.InputGroupHeader5, "")
        SetToolTip(Me.InputGroupHeader14, "")
        SetToolTip(Me.InputLabel31, "")
        SetToolTip(Me.InputLabel33, "")
        SetToolTip(Me.inpnumPictureSizeX, "")
        SetToolTip(Me.InputLabel32, "")
        SetToolTip(Me.inpnumPictureSizeY, "")
        SetToolTip(Me.inpchkShowPicture, "")
        SetToolTip(Me.InputLabel38, "")
        SetToolTip(Me.inpbutPictureSelect, "")
        SetToolTip(Me.inptxtPictureFilename, "")
        SetToolTip(Me.InputLabel34, "")
        SetToolTip(Me.InputLabel35, "")
        SetToolTip(Me.inpnumPictureShiftX, "")
        SetToolTip(Me.InputLabel36, "")
        SetToolTip(Me.inpnumPictureShiftY, "")
        SetToolTip(Me.inpchkApplyTransparency, "")
        SetToolTip(Me.InputLabel37, "")
        SetToolTip(Me.inpbutTransparentColor, "")
        SetToolTip(Me.inpimgTransparentColor, "")
        SetToolTip(Me.InputLabel40, "")
        SetToolTip(Me.InputGroupHeader15, "")
        SetToolTip(Me.InputGroupHeader16, "")
        SetToolTip(Me.InputLabel39, "")
        SetToolTip(Me.inpnumPictureRotation, "")
        SetToolTip(Me.InputLabel41, "")
        SetToolTip(Me.inpchkPictureKeepRatio, "")
        SetToolTip(Me.inpbutPictureKeepRatio, "")
        SetToolTip(Me.InputGroupHeader17, "")
        SetToolTip(Me.inpchkPictureDoOutline, "")
        SetToolTip(Me.InputLabel42, "")
        SetToolTip(Me.inpbutPictureOutlineColor, "")
        SetToolTip(Me.InputLabel43, "")
        SetToolTip(Me.inpbutPictureOutlineWidth, "")
        SetToolTip(Me.InputLabel44, "")
        SetToolTip(Me.inpbutPictureOutlineDrawStyle, "")
        SetToolTip(Me.inpimgPictureOutline, "")
        SetToolTip(Me.inpbutPictureResetSize, "")
        SetToolTip(Me.inpbutPictureResetShift, "")
        SetToolTip(Me.inpbutPictureResetRotation, "")
        ' The containers and panels of the form are listed after the input controls and also
        ' receive an empty hint.
        SetToolTip(Me.conMain, "")
        ' The panels and containers follow in the order symbol, box, text box, label box, text
        ' design, symbol, symbol design and picture design.
        SetToolTip(Me.panSymbol, "")
        SetToolTip(Me.panBox, "")
        SetToolTip(Me.conTextbox, "")
        SetToolTip(Me.panLabelbox, "")
        SetToolTip(Me.panTextDesign, "")
        SetToolTip(Me.conSymbol, "")
        SetToolTip(Me.panSymbolDesign, "")
        SetToolTip(Me.panPictureDesign, "")
    End Sub

    ''' <summary>
    ''' Every Me field handed on must already exist. This may only run after InitializeComponent in
    ''' the constructor has created the controls, because before that each WithEvents field is
    ''' Nothing.
    ''' </summary>
    Private Sub SetTooltips()
        ' Hints are assigned while ToolTipsActive is False. It is set back to True afterwards even
        ' if it was False before the call. If SetToolTippsFromSmartDocumenter throws,
        ' ToolTipsActive stays False.
        Me.ToolTipsActive = False
        ' The whole list runs in this one call, so the flag stays off across the complete
        ' assignment rather than being toggled for each control.
        SetToolTippsFromSmartDocumenter()
        Me.ToolTipsActive = True
    End Sub

End Class
End Namespace
