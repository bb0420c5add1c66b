' Implements a ribbon dialog for picking a color, either from lists of known and special colors or
' by editing RGB, hex and transparency values, or through a compact picker in simple mode. Each
' edit handler writes the private original/new color fields and then calls RefreshControls, which
' pushes those fields back into every control while the InternalCall flag is set, so handlers skip
' the change events it triggers. The color tile lists are built only after Load sets IAmShown, and
' again whenever tile size, naming or palette options change. Accept and Cancel hide the form
' rather than close it, so a caller can read Color and DialogResult afterwards.
Imports Elribex.Foundation.Basics.EnumWrapper
Imports Elribex.Foundation.Basics.Drawing.RGBColor
Imports Elribex.Foundation.Basics.Company.Colors

Namespace Editors
Public Class KnownColorEditor
    Inherits ccBaseRibbonForm

#Region "Fields"

    ''' <summary>
    ''' Edge length in pixels of the tiles in both color lists; it is also the default size for
    ''' GetImageOfSelectedItem and is replaced by the ribbon tile-size value.
    ''' </summary>
    Dim ImageWidth As Integer = 48
    ''' <summary>
    ''' Edge length of the preview images in the original, new and nearest-color panels; the
    ''' ImageSize property accepts only 1 to 256.
    ''' </summary>
    Private _ImageSize As Integer = 48
    Private _OutlineColor As Color = Color.Black
    ''' <summary>
    ''' Shared scratch bitmap: getItemImage and RefreshSpecialList both write it before handing the
    ''' image on, so its value only matters inside one call.
    ''' </summary>
    Private BMP As Bitmap = Nothing
    Private G As Graphics = Nothing
    Private ShowListOfKnownColors As Boolean = True
    Private ShowListOfSpecialColors As Boolean = True
    Private ShowOriginalColors As Boolean = False
    Private ShowSimilarColor As Boolean = False
    Private ShowColorNames As Boolean = True
    ''' <summary>
    ''' Palette filter for the known-color list: 0 shows system colors, 1 shows all non-system known
    ''' colors, 2 shows non-system colors whose channels all lie on a fixed grid.
    ''' </summary>
    Private ShowColorPaletteIndex As Integer = 0
    Private ShowColorRGB As Boolean = False
    Private Frame As Rectangle
    Private OutlinePen As Pen
    Private FillBrush As SolidBrush = Nothing
    ''' <summary>
    ''' The O fields keep the starting value that Reset, Cancel and a click on the original image
    ''' restore; the N fields hold the value being edited.
    ''' </summary>
    Private _KnownColorO As KnownColor = KnownColor.Black
    Private _KnownColorN As KnownColor = KnownColor.Black
    Private _TransparencyO As Integer = 0
    Private _TransparencyN As Integer = 0
    ''' <summary>
    ''' Initialized from the known-color fields, so both colors start as black until the constructor
    ''' or a property setter replaces them.
    ''' </summary>
    Private _ColorO As Color = Color.FromKnownColor(_KnownColorO)
    Private _ColorN As Color = Color.FromKnownColor(_KnownColorN)
    ''' <summary>
    ''' Nearest known color to the new color, recomputed on each refresh; clicking its image copies
    ''' it into the new color.
    ''' </summary>
    Private _ColorA As Color = Color.Black
    Private InitializingColor As Boolean = True
    ''' <summary>
    ''' Holds the tag of the entry picked in the special-color list; every other kind of edit clears
    ''' it.
    ''' </summary>
    Private ElribexName As String = ""
    ''' <summary>
    ''' Set by the Load handler; until then RefreshKnownColorList returns at once, so early calls
    ''' from setters or BackColorChanged build nothing.
    ''' </summary>
    Dim IAmShown As Boolean = False
    Private SimpleMode As Boolean = False

    ''' <summary>
    ''' Value/name pairs of every KnownColor member, read in this order when the known-color list is
    ''' built; the key is cast back to KnownColor and the value is the displayed name.
    ''' </summary>
    Private ItemEnum() As KeyValuePair(Of Integer, String)
#End Region

#Region "ctor"
    ''' <summary>
    ''' A KnownColor of zero counts as "not given", and an empty caption falls back to the German
    ''' default title.
    ''' </summary>
    Public Sub New(Optional KnownColor As KnownColor = 0, Optional Caption As String = "", Optional SimpleMode As Boolean = False)
        ItemEnum = GetNameAndValues(GetType(System.Drawing.KnownColor), False)
        ' Raised before the designer code runs so that change events fired while the controls are
        ' created are ignored; RefreshControls clears it at the end of InitializeControl.
        InternalCall = True
        InitializeComponent()
        ' The argument is stored as given; a zero argument keeps the field default. The new known
        ' color starts equal to the original.
        If KnownColor <> 0 Then _KnownColorO = KnownColor : _KnownColorN = _KnownColorO

        ' Outline rectangle one pixel smaller than the tile, so that DrawRectangle's right and
        ' bottom edges stay inside the bitmap.
        Frame = New Rectangle(0, 0, ImageWidth - 1, ImageWidth - 1)                ' Image size of the items outline
        OutlinePen = New System.Drawing.Pen(_OutlineColor)

        Me.SimpleMode = SimpleMode
        ' SimpleMode must be stored before this call, because InitializeControl calls SetMode and
        ' RefreshControls, which read it.
        InitializeControl()
        If Caption <> "" Then Me.Text = Caption Else Me.Text = "Auswahl der Farbe"
    End Sub

    ''' <summary>
    ''' Sets up the controls once: single selection in both lists, 0–255 ranges for the RGB
    ''' spinners, 0–100 in steps of 10 for transparency, then applies the starting color through the
    ''' Color property.
    ''' </summary>
    Private Shadows Sub InitializeControl()
        ' remove selection option from listviews because the operation from
        lstViewItem.MultiSelect = False
        lstColorSpecial.MultiSelect = False
        CenterToParent() : MinimizeBox = False
        RestoreWindowsSizeFromPreviusRun = False
        SetVisualStyle("", False, True)
        lstColorSpecial.BackColor = inpgrpOriginal.BackColor
        lstViewItem.BackColor = inppanMain.BackColor
        With inpnumRN
            .Maximum = 255 : .Minimum = 0 : .Increment = 1
        End With
        With inpnumGN
            .Maximum = 255 : .Minimum = 0 : .Increment = 1
        End With
        With inpnumBN
            .Maximum = 255 : .Minimum = 0 : .Increment = 1
        End With
        With inpnumTransperencyN
            .Maximum = 100 : .Minimum = 0 : .Increment = 10 : .Value = 0
        End With
        panRight_conMain.MinWidth = inppanMain.Width + 20
        panRight_conMain.Width = inppanMain.Width + 20
        ' Going through the Color property sets the original and new color together and triggers
        ' the first full refresh.
        Color = System.Drawing.Color.FromKnownColor(_KnownColorO)
        SetTooltips() : SetMode() : RefreshControls()
    End Sub
    ''' <summary>
    ''' Switches between the full layout with lists and panels and the compact layout showing only
    ''' the color picker, and resizes the form to match.
    ''' </summary>
    Private Sub SetMode()
        panLeft_conMain.Visible = Not SimpleMode
        panRight_conMain.Visible = Not SimpleMode
        panSimple.Visible = SimpleMode

        ribgrpListView.Visible = Not SimpleMode
        ribgrpView.Visible = Not SimpleMode

        If SimpleMode Then
            ' The simple layout is only the ribbon height plus 50 pixels tall, enough for the
            ' picker row.
            Me.Size = New Size(300, Ribbon.Height + 50)
        Else
            Me.Size = New Size(1003, 629)
        End If
        panSimple.Text = ""

        colPicker.Visible = SimpleMode
        ' The picker's drop-down form is hidden and its buttons removed here; the Shown and
        ' simple-mode handlers open the drop-down themselves.
        colPicker.DropDownForm.Visible = False
        colPicker.ShowDropDownButton = False
        colPicker.ShowModalButton = False
        colPicker.CloseDropDown()

    End Sub


    ''' <summary>
    ''' Gives each ribbon item and input-panel element its German tooltip; an empty string clears
    ''' the tooltip of a label or container.
    ''' </summary>
    Private Shadows Sub SetTooltips()
        SetToolTip(ribtabDialog, "Doppelklick öffnet oder schließt die Registerkarte zur Bearbeitung der Farbauswahl.")

        SetToolTip(ribgrpClose, "Abbrechen oder übernehmen der Bearbeitung.", "")
        SetToolTip(ribbutCancel, "Schließen der Registerkarte ohne Übernahme ")
        SetToolTip(ribbutAccept, "Schließen der Registerkarte mit Übernahme der Bearbeitung.")

        SetToolTip(ribgrpReset, "Zurücksetzen der Auswahl.", "")
        SetToolTip(ribbutReset, "Setzt die Farbauswahl und die Einstellungen auf den Startwert zurück.")

        SetToolTip(ribgrpView, "Möglichkeiten zur Bearbeitung  der Farbauswahl.", "")
        SetToolTip(ribtogOriginal, "Blendet zum Vergleich mit der neuen Farbe die Originalfarbe (Startwert) ein.")
        SetToolTip(ribtogSimilarColor, "Blendet zusätzlich die ähnlichste bekannte Farbe zum Vergleich mit der neuen Farbe ein.")
        SetToolTip(ribtogListOfKnownColors, "Zeigt Liste mit den bekannten Farben von Windows an.")
        SetToolTip(ribtogSpecialColors, "Zeigt Liste mit besonderen Farben an.")

        SetToolTip(ribgrpListView, "Möglichkeiten zur Bearbeitung der Farbliste.", "")
        SetToolTip(ribtogWindowsPalette, "Zeigt alle Windows Farben an.")
        SetToolTip(ribtogBaseColors, "Zeigt nur die Grundfarben von Windows an.")
        SetToolTip(ribtogSystemColors, "Zeigt nur die Systemfarben von Windows an.")

        SetToolTip(ribchkColorNames, "Einblenden der Namen der Farben")
        SetToolTip(ribchkColorRGB, "Der Namen wird als ARGB-Wert (Deckkraft,Rot-Anteil,Grün-Anteil,Blau-Anteil) angezeigt.")
        SetToolTip(ribnumTilesize, "Verändert die Größe der Farbanzeige und damit die Anzahl der angezeigten Farben")

        SetToolTip(inppanMain, "")
        SetToolTip(inpgrpOriginal, "Anzeige der Eigenschaften und Bearbeitungsmöglichkeiten der Originalfarbe.")
        SetToolTip(inpimgColorO, "Ursprüngliche Farbe (mit Transparenz)")
        SetToolTip(inplblNameO, "")
        SetToolTip(inptxtNameO, "Name der Farbe")
        SetToolTip(inplblBrightO, "")
        SetToolTip(inptxtBrightnessO, "Helligkeit (HSB Modell)")
        SetToolTip(inplblSatO, "")
        SetToolTip(inptxtSaturationO, "Sättigung (HSB Modell)")
        SetToolTip(inplblToneO, "")
        SetToolTip(inptxtHueO, "Farbton (HSB Modell)")
        SetToolTip(inplblHexO, "")
        SetToolTip(inptxtHexO, "Hex Wert")
        SetToolTip(inplblTransO, "")
        SetToolTip(inptxtTransperencyO, "Transparenz")
        SetToolTip(inplblRO, "")
        SetToolTip(inptxtRO, "Rot-Wert (RGB Modell)")
        SetToolTip(inplblGO, "")
        SetToolTip(inptxtGO, "Grün-Wert (RGB Modell)")
        SetToolTip(inplblBO, "")
        SetToolTip(inptxtBO, "Blau-Wert (RGB Modell)")

        SetToolTip(InputGroupHeader3, "Anzeige der Eigenschaften und Bearbeitungsmöglichkeiten für die neue eingestellte Farbe.")
        SetToolTip(inpimgColorN, "Eingestellte neue Farbe (mit Transparenz)")
        SetToolTip(InputLabel7, "")
        SetToolTip(inptxtNameN, "Name der Farbe")
        SetToolTip(InputLabel1, "")
        SetToolTip(inptxtBrightnessN, "Helligkeit (HSB Modell)")
        SetToolTip(InputLabel14, "")
        SetToolTip(inptxtSaturationN, "Sättigung (HSB Modell)")
        SetToolTip(InputLabel15, "")
        SetToolTip(inptxtHueN, "Farbton (HSB Modell)")
        SetToolTip(InputLabel8, "")
        SetToolTip(inptxtHexN, "Hex Wert")
        SetToolTip(InputLabel13, "")
        SetToolTip(inpnumTransperencyN, "Eingabe der Transparenz")
        SetToolTip(InputLabel9, "")
        SetToolTip(inpnumRN, "Einstellung für den Rot-Wert der neuen Farbe")
        SetToolTip(InputLabel10, "")
        SetToolTip(inpnumGN, "Einstellung für den Grün-Wert der neuen Farbe")
        SetToolTip(InputLabel11, "")
        SetToolTip(inpnumBN, "Einstellung für den Blau-Wert der neuen Farbe")

        SetToolTip(inpgrpSimilarColor, "Anzeige für ähnlichste bekannte Farbe.")
        SetToolTip(inpimgClosestKnownColor, "Ähnlichste bekannte Farbe von Windows")
        SetToolTip(inplblNameS, "")
        SetToolTip(inptxtNameA, "Name der Farbe")
        SetToolTip(inplblRS, "")
        SetToolTip(inptxtRA, "Rot-Wert (RGB Modell)")
        SetToolTip(inplblGS, "")
        SetToolTip(inptxtGA, "Grün-Wert (RGB Modell)")
        SetToolTip(inplblBS, "")
        SetToolTip(inptxtBA, "Blau-Wert (RGB Modell)")

        SetToolTip(conMain, "")
        SetToolTip(panLeft_conMain, "")
        SetToolTip(conLeft, "")
        SetToolTip(panKnownColors, "Die Liste zeigt bekannte Farben von Windows. Klicken auf Farbe, wählt die Farbe aus. Doppelklicken schließt gleichzeitig den Dialog.")
        SetToolTip(panSpecial, "Die Liste zeigt besondere Farben. Klicken auf Farbe, wählt die Farbe aus. Doppelklicken schließt gleichzeitig den Dialog.")
        SetToolTip(panRight_conMain, "")

        SetToolTip(C1Ribbon1, "")
        SetToolTip(RibbonApplicationMenu1, "")
        SetToolTip(RibbonBottomToolBar1, "")
        SetToolTip(RibbonConfigToolBar1, "")
        SetToolTip(RibbonQat1, "")
        SetToolTip(RibbonTopToolBar1, "")

    End Sub

    ''' <summary>
    ''' Routes every command key through the base form's ProcessSpecialKeys helper and returns its
    ''' result as the handled flag.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As Message, KeyData As Keys) As Boolean
        Return ProcessSpecialKeys(Message, KeyData)
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Looks up the display name of the new color, as returned by Color.
    ''' </summary>
    Public ReadOnly Property Colorname As String
        Get
            Return FindNameOfColor(Color, False)
        End Get
    End Property
    Public Property ImageSize As Integer
        Get
            Return _ImageSize
        End Get
        Set(value As Integer)
            ' Values outside 1 to 256 are ignored without error, and the stored size is left
            ' unchanged.
            If value > 0 AndAlso value < 257 Then
                _ImageSize = value
                ' Rebuilding the known-color list has no effect before the form has loaded.
                RefreshKnownColorList()
            End If
        End Set
    End Property
    Public Property Color As Color
        Get
            Return _ColorN
        End Get
        Set(value As Color)
            ' Transparency is the alpha converted to percent: alpha 255 gives 0, alpha 128 gives
            ' 127/255*100 = 49.8, stored as 50.
            _ColorO = value : _TransparencyN = (255 - _ColorO.A) / 255 * 100
            ' Both transparency fields come from the same alpha, because the original and the new
            ' color are set to the same value.
            _ColorN = value : _TransparencyO = (255 - _ColorO.A) / 255 * 100
            RefreshControls()
        End Set
    End Property
    Public Property KnownColor As KnownColor
        Get
            Return _KnownColorN
        End Get
        Set(value As KnownColor)
            ' The original and the new known color both change, and the Color property sets
            ' both colors from it and refreshes.
            _KnownColorO = value : _KnownColorN = value
            Color = System.Drawing.Color.FromKnownColor(value)
        End Set
    End Property
    Public Property Transparency As Integer
        Get
            Return _TransparencyN
        End Get
        Set(value As Integer)
            ' value from 0 to 100
            If value >= 0 AndAlso value <= 100 Then
                ' Values outside 0 to 100 are dropped, but the controls are refreshed either way.
                _TransparencyN = value
                _TransparencyO = value
            End If
            RefreshControls()
        End Set
    End Property

#End Region

#Region "Methods"

    ' Private Methods
    Private Shadows Sub RefreshControls()
        ' Writes every field into its control; InternalCall stays set for the whole pass, so the
        ' ValueChanged, Click and TextChanged handlers fired by these writes return at once
        ' instead of feeding the values back.
        InternalCall = True
        ribnumTilesize.Value = ImageWidth
        ribtogOriginal.Pressed = ShowOriginalColors
        ribtogSpecialColors.Pressed = ShowListOfSpecialColors
        ribtogListOfKnownColors.Pressed = ShowListOfKnownColors
        ribtogSimilarColor.Pressed = ShowSimilarColor
        ribchkColorNames.Checked = ShowColorNames
        ribchkColorRGB.Checked = ShowColorRGB
        ' Presses the toggle that matches the palette index; other index values press none.
        Select Case ShowColorPaletteIndex
            Case 0 : ribtogSystemColors.Pressed = True
            Case 1 : ribtogWindowsPalette.Pressed = True
            Case 2 : ribtogBaseColors.Pressed = True
        End Select
        ' Marks the tile whose tagged KnownColor equals the current new known color as selected,
        ' and clears the selection on every other tile.
        For Each Item As ListViewItem In lstViewItem.Items
            Dim K As KnownColor = CType(Item.Tag, KnownColor)                      ' Retrieve known color associated with the item.
            Item.Selected = (K = _KnownColorN)
        Next
        RefreshColorControlsO() : RefreshColorControlsN()
        ' Keeps the simple-mode picker in step with the new color, so switching modes shows the
        ' same value.
        colPicker.Color = Color : colPicker.Update()
        RefreshStatus()
        InternalCall = False
    End Sub
    ''' <summary>
    ''' Sets the visibility of the panels from the Show flags and SimpleMode; the original group and
    ''' the nearest-color group collapse, with all their labels and fields, when their flag is off.
    ''' </summary>
    Private Shadows Sub RefreshStatus()
        Dim Oclass As C1.Win.C1InputPanel.Visibility = IIf(ShowOriginalColors, C1.Win.C1InputPanel.Visibility.Visible, C1.Win.C1InputPanel.Visibility.Collapsed)
        Dim Nclass As C1.Win.C1InputPanel.Visibility = IIf(ShowSimilarColor, C1.Win.C1InputPanel.Visibility.Visible, C1.Win.C1InputPanel.Visibility.Collapsed)

        lstColorSpecial.Visible = ShowListOfSpecialColors
        lstViewItem.Visible = ShowListOfKnownColors
        inpgrpOriginal.Collapsed = Not ShowOriginalColors
        inpgrpOriginal.Visibility = Oclass
        inpgrpSimilarColor.Visibility = Nclass
        ' The left container is shown only if at least one list is enabled and the full layout is
        ' active.
        panLeft_conMain.Visible = (ShowListOfSpecialColors Or ShowListOfKnownColors) And Not SimpleMode
        panKnownColors.Visible = ShowListOfKnownColors And Not SimpleMode
        panSpecial.Visible = ShowListOfSpecialColors And Not SimpleMode
        panRight_conMain.Visible = Not SimpleMode
        ' The RGB label option only makes sense while names are shown, so it is enabled only then.
        ribchkColorRGB.Enabled = ribchkColorNames.Checked
        inplblRO.Visibility = Oclass
        inplblGO.Visibility = Oclass
        inplblBO.Visibility = Oclass
        inplblBrightO.Visibility = Oclass
        inplblHexO.Visibility = Oclass
        inplblNameO.Visibility = Oclass
        inplblTransO.Visibility = Oclass
        inplblToneO.Visibility = Oclass
        inplblSatO.Visibility = Oclass
        inpimgColorO.Visibility = Oclass
        inptxtRO.Visibility = Oclass
        inptxtGO.Visibility = Oclass
        inptxtBO.Visibility = Oclass
        inptxtBrightnessO.Visibility = Oclass
        inptxtHexO.Visibility = Oclass
        inptxtHueO.Visibility = Oclass
        inptxtNameO.Visibility = Oclass
        inptxtSaturationO.Visibility = Oclass
        inptxtTransperencyO.Visibility = Oclass
        inplblRS.Visibility = Nclass
        inplblGS.Visibility = Nclass
        inplblBS.Visibility = Nclass
        inplblNameS.Visibility = Nclass
        inpimgClosestKnownColor.Visibility = Nclass
        inptxtRA.Visibility = Nclass
        inptxtGA.Visibility = Nclass
        inptxtBA.Visibility = Nclass
        inptxtNameA.Visibility = Nclass
        If SimpleMode Then ribbutSimple.Text = "Erweiterte Ansicht" Else ribbutSimple.Text = "einfache Ansicht"
    End Sub
    ''' <summary>
    ''' Refreshes the new-color panel and the nearest known color; before display it swaps the new
    ''' color for a non-system known color with the same ARGB, so a plain color such as
    ''' FromArgb(255,255,0,0) can show its known name.
    ''' </summary>
    Private Sub RefreshColorControlsN()
        For Each ColorIndex As Integer In GetValueNameDictionary(GetType(System.Drawing.KnownColor), False).Keys
            Dim C As Color = Color.FromKnownColor(ColorIndex)
            ' System colors are skipped because their values follow the current Windows theme; the
            ' first exact match in dictionary order wins.
            If Not C.IsSystemColor Then
                If C.A = _ColorN.A AndAlso C.R = _ColorN.R AndAlso C.G = _ColorN.G AndAlso C.B = _ColorN.B Then
                    _ColorN = C
                    Exit For
                End If
            End If
        Next
        ' New Color Values
        inpimgColorN.Image = GetColorImage(_ColorN, ImageSize, ImageSize, True)
        ' The spinners and the hex box are written while InternalCall is set, so their change
        ' handlers do not rebuild the color from these values.
        inptxtHexN.Text = HexStringFromColor(_ColorN)
        inpnumRN.Value = _ColorN.R : inpnumGN.Value = _ColorN.G : inpnumBN.Value = _ColorN.B
        inpnumTransperencyN.Value = _TransparencyN
        inptxtNameN.Text = FindNameOfColor(_ColorN, False)
        inptxtBrightnessN.Text = _ColorN.GetBrightness.ToString
        inptxtSaturationN.Text = _ColorN.GetSaturation().ToString
        inptxtHueN.Text = _ColorN.GetHue().ToString

        ' The nearest known color is recomputed from the final new color on each refresh, so the
        ' nearest-color panel always matches the current edit.
        _ColorA = GetNearestKnownColor(_ColorN)

        inpimgClosestKnownColor.Image = GetColorImage(_ColorA, ImageSize, ImageSize, False)
        inptxtNameA.Text = FindNameOfColor(_ColorA, False)
        inptxtRA.Text = _ColorA.R.ToString : inptxtGA.Text = _ColorA.G.ToString : inptxtBA.Text = _ColorA.B.ToString
    End Sub
    ''' <summary>
    ''' Fills the read-only original panel from the original color and its stored transparency;
    ''' nothing in it is editable.
    ''' </summary>
    Private Sub RefreshColorControlsO()
        ' Original Color Values
        inpimgColorO.Image = GetColorImage(_ColorO, ImageSize, ImageSize, True)
        inptxtHexO.Text = HexStringFromColor(_ColorO)
        inptxtRO.Text = _ColorO.R.ToString : inptxtGO.Text = _ColorO.G.ToString : inptxtBO.Text = _ColorO.B.ToString
        inptxtTransperencyO.Text = _TransparencyO.ToString
        inptxtNameO.Text = FindNameOfColor(_ColorO, False)
        inptxtBrightnessO.Text = _ColorO.GetBrightness.ToString
        inptxtSaturationO.Text = _ColorO.GetSaturation().ToString
        inptxtHueO.Text = _ColorO.GetHue().ToString

    End Sub

    ''' <summary>
    ''' Rebuilds the special-color tile list from the name-to-color dictionary; each name is both
    ''' the item key and its Tag, and the selection handler uses the Tag to look the color up again.
    ''' </summary>
    Private Sub RefreshSpecialList()
        imglstSpecial.Images.Clear()
        imglstSpecial.ImageSize = New Size(ImageWidth, ImageWidth)

        Dim ColorDict As Dictionary(Of String, Color) = Basics.Company.Colors.GetDictionary_OfName_Color             'fetches a dictionary containing the full specified color name and the corresponding Color object
        ' Maps each name to the position of its image in the image list, so item N gets image N in
        ' the same dictionary order.
        Dim IndexDict As New Dictionary(Of String, Integer)
        Dim I As Integer = -1
        For Each colName As String In ColorDict.Keys
            BMP = GetColorImage(ColorDict(colName), ImageWidth, ImageWidth, False)
            I += 1                                                                    'list of unique strings to set imglstSpecial.ImageIndex property for the specific string
            IndexDict.Add(colName, I)
            imglstSpecial.Images.Add(colName, BMP)
        Next
        With lstColorSpecial
            .Clear()
            .TileSize = New Size(ImageWidth, ImageWidth)
            .GridLines = True
            .View = View.LargeIcon                ' or SmallIcon
            .LargeImageList = imglstSpecial
            .SmallImageList = imglstSpecial
            For Each colName As String In ColorDict.Keys
                Dim LVI As ListViewItem
                Dim N As String = ""
                ' The caption is empty when names are hidden; otherwise it is either the name or
                ' "A,R,G,B", for example "255,255,0,0".
                If ShowColorNames Then
                    If ShowColorRGB Then
                        Dim C As Color = ColorDict(colName)
                        N = C.A.ToString & "," & C.R.ToString & "," & C.G.ToString & "," & C.B.ToString
                    Else
                        N = colName
                    End If
                End If
                LVI = .Items.Add(colName, N, IndexDict(colName))
                LVI.Tag = colName
            Next
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the known-color tile list for the current palette index, collecting colors,
    ''' captions, images and KnownColor values in four parallel lists that share one index.
    ''' </summary>
    Private Sub RefreshKnownColorList()
        If Not IAmShown Then Exit Sub
        ' Palette 2 keeps only colors whose red, green and blue are each one of these values; for
        ' example (255,0,0) passes, while any channel of 100 excludes the color.
        Dim Pattern() As Integer = {0, 31, 32, 63, 64, 96, 127, 128, 160, 192, 224, 255}
        Dim CA As New List(Of Color)                       'var to save the modified color array during the progress
        Dim NA As New List(Of String)                      'var to save the modified string array during the progress
        Dim IA As New List(Of Image)                       'var to save the modified image array during the progress
        Dim KA As New List(Of KnownColor)                  'var to save the modified known color array during the progress
        imglstItem.Images.Clear()
        imglstItem.ImageSize = New Size(ImageWidth, ImageWidth)
        For Ord As Integer = 0 To ItemEnum.Count - 1
            Dim KC As KnownColor = CType(ItemEnum(Ord).Key, KnownColor)                    'Known Color at position
            Dim CO As Color = Color.FromKnownColor(KC)                                     'Color reference of color name at position
            Dim NS As String = CO.ToString
            NS = CO.A.ToString & "," & CO.R.ToString & "," & CO.G.ToString & "," & CO.B.ToString
            ' The ARGB caption is built first and replaced by the enum name unless RGB labels are
            ' requested.
            If Not ShowColorRGB Then NS = ItemEnum(Ord).Value
            ' Put in the system colors
            If CO.IsSystemColor AndAlso ShowColorPaletteIndex = 0 Then
                ' Palette 0: system colors only.
                CA.Add(CO)
                NA.Add(NS)
                IA.Add(getItemImage(ItemEnum(Ord).Key, ImageWidth, ImageWidth))           ' Add the image to the collection
                KA.Add(KC)
            End If
            ' Put in the basic system colors using the color pattern
            If ShowColorPaletteIndex = 2 AndAlso Pattern.Contains(CO.R) AndAlso Pattern.Contains(CO.G) AndAlso Pattern.Contains(CO.B) AndAlso Not CO.IsSystemColor Then
                ' Palette 2 skips a Color that the list already contains.
                If Not CA.Contains(CO) Then
                    CA.Add(CO)
                    NA.Add(NS)
                    IA.Add(getItemImage(ItemEnum(Ord).Key, ImageWidth, ImageWidth))           ' Add the image to the collection
                    KA.Add(KC)
                End If
            End If
            ' Put in the others
            If Not CO.IsSystemColor AndAlso ShowColorPaletteIndex = 1 Then
                ' Palette 1: every non-system known color.
                CA.Add(CO)
                NA.Add(NS)
                IA.Add(getItemImage(ItemEnum(Ord).Key, ImageWidth, ImageWidth))           ' Add the image to the collection
                KA.Add(KC)
            End If
        Next

        With lstViewItem
            .SuspendLayout()
            ' Clearing the ListView removes its items; the image list was emptied earlier, so
            ' image index Counter lines up with the images added in this loop.
            .Clear()
            .TileSize = New Size(ImageWidth, ImageWidth)
            .GridLines = True
            .View = View.LargeIcon                ' or SmallIcon
            .LargeImageList = imglstItem
            .SmallImageList = imglstItem
            ' set colorArray, TextArray, ImageArray and KnownColorArray to functional local variables
            Dim CAr() As Color = CA.ToArray                    'set color array to functional array
            Dim NAr() As String = NA.ToArray                   'set text array to functional array
            Dim IAr() As Image = IA.ToArray                    'set image array to functional array
            Dim KAr() As KnownColor = KA.ToArray               'set knowncolor array to functional array
            ' Images are added in the same order as the items, so the item at Counter uses image
            ' Counter; the Tag keeps the KnownColor for the selection handler.
            For Counter As Integer = 0 To CA.ToArray.Count - 1
                imglstItem.Images.Add(IAr(Counter))                'push image at position
                Dim LVI As ListViewItem
                If ShowColorNames Then
                    LVI = .Items.Add(NAr(Counter), Counter)        'push list entry with optional text
                Else
                    LVI = .Items.Add(Nothing, Counter)
                End If
                LVI.Tag = KAr(Counter)                         'push color info to TAG property of listview item
            Next
            .ResumeLayout()
        End With
    End Sub
    ''' <summary>
    ''' Forwards to the shared ImageTools helper; Background is true for the original and new
    ''' previews and false for the list tiles and the nearest-color preview.
    ''' </summary>
    Private Function GetColorImage(Color As Color, ImageWidth As Integer, ImageHeight As Integer, Optional ByVal Background As Boolean = False) As Bitmap
        Return ImageTools.GetColorImage(Color, ImageWidth, ImageHeight, Background)
    End Function
    ''' <summary>
    ''' Draws a tile of the given size filled with the known color and outlined with the shared
    ''' black pen; the caller receives the new bitmap, and the graphics object and brush are
    ''' disposed here.
    ''' </summary>
    Private Function getItemImage(Item As KnownColor, ImageWidth As Integer, ImageHeight As Integer) As Bitmap
        ' The local rectangle hides the Frame field, so each image is outlined at its own size.
        Dim Frame As New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
        BMP = New Bitmap(ImageWidth, ImageHeight)
        G = Graphics.FromImage(BMP)                                 ' Get the graphics dialog of the Image to draw on
        G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality       ' Set the quality of the graphics dialog
        Dim C As Color = Color.FromKnownColor(Item)
        FillBrush = New System.Drawing.SolidBrush(C)                ' Get the original color and put the original color in the brush
        G.FillRectangle(FillBrush, Frame)                           ' Fill the item rectangle with the brush specified       
        G.DrawRectangle(OutlinePen, Frame)                          ' Draw the outline of the item rectangle
        G.Dispose() : FillBrush.Dispose()
        Return BMP
    End Function
#End Region

#Region "EventHandling"

    ''' <summary>
    ''' Rebuilds the tiles when the form's back color changes; before Load this returns without
    ''' work.
    ''' </summary>
    Private Sub KnownColorEditor_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        RefreshKnownColorList()
    End Sub

    ''' <summary>
    ''' Reacts to both selection change and click; the focused item decides the color, and if none
    ''' is focused the previous known color is kept.
    ''' </summary>
    Private Sub lstViewItem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstViewItem.SelectedIndexChanged, lstViewItem.Click
        If Not InternalCall Then
            For Each Element As ListViewItem In lstViewItem.Items
                If Element.Focused Then
                    _KnownColorN = CType(Element.Tag, KnownColor)
                    Exit For
                End If
            Next
            _ColorN = Color.FromKnownColor(_KnownColorN)
            ' An opaque known color (alpha 255) gives transparency 0.
            _TransparencyN = (255 - _ColorN.A) / 255 * 100
            ElribexName = ""
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Looks the color up again in the special dictionary by the focused item's Tag, then records
    ''' its KnownColor mapping and name.
    ''' </summary>
    Private Sub lstColorSpecial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstColorSpecial.SelectedIndexChanged, lstColorSpecial.Click
        If Not InternalCall Then
            For Each Element As ListViewItem In lstColorSpecial.Items
                If Element.Focused Then
                    _ColorN = Basics.Company.Colors.GetDictionary_OfName_Color()(Element.Tag.ToString())
                    _KnownColorN = _ColorN.ToKnownColor
                    ElribexName = Element.Tag.ToString
                    Exit For
                End If
            Next
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' Draws the current known color as a square; an edge of 0 or less uses the list tile size.
    ''' </summary>
    Public Function GetImageOfSelectedItem(Optional EdgeWidth As Integer = 0) As Bitmap
        Dim Edge As Integer = ImageWidth
        If EdgeWidth > 0 Then Edge = EdgeWidth
        Return getItemImage(_KnownColorN, Edge, Edge)
    End Function
    ''' <summary>
    ''' A Size equal to Nothing (0 by 0) uses the square tile size; any other size is used as given.
    ''' </summary>
    Public Function GetImageOfSelectedItem(Optional Size As Size = Nothing) As Bitmap
        Dim Width As Integer = ImageWidth
        Dim Height As Integer = ImageWidth
        If Size <> Nothing Then
            Width = Size.Width : Height = Size.Height
        End If
        Return getItemImage(_KnownColorN, Width, Height)
    End Function

    ''' <summary>
    ''' Builds the new color from the four spinners; transparency in percent becomes alpha as 255 -
    ''' t/100*255, so 0% gives 255 and 50% gives 127.5, stored as 128.
    ''' </summary>
    Private Sub inpnumRN_ValueChanged(sender As Object, e As EventArgs) Handles inpnumGN.ValueChanged, inpnumRN.ValueChanged, inpnumBN.ValueChanged, inpnumTransperencyN.ValueChanged
        If Not InternalCall Then
            ElribexName = ""
            Dim neuR As Integer = Convert.ToInt32(inpnumRN.Value)
            Dim neuG As Integer = Convert.ToInt32(inpnumGN.Value)
            Dim neuB As Integer = Convert.ToInt32(inpnumBN.Value)
            Dim neuTrans As Integer = Convert.ToInt32(inpnumTransperencyN.Value)
            Dim neuA As Integer = 255 - (neuTrans / 100 * 255)
            ' Any channel outside 0–255 discards the edit and leaves the new color unchanged.
            If neuA < 0 OrElse neuA > 255 Then Exit Sub
            If neuB < 0 OrElse neuB > 255 Then Exit Sub
            If neuR < 0 OrElse neuR > 255 Then Exit Sub
            If neuG < 0 OrElse neuG > 255 Then Exit Sub
            _ColorN = Color.FromArgb(neuA, neuR, neuG, neuB)
            ' The spinner percentage is stored as given, not recomputed from the rounded alpha.
            _TransparencyN = neuTrans
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Incomplete or invalid hex text is ignored while it is typed; once valid, the color is
    ''' applied and the refresh rewrites the box in canonical form.
    ''' </summary>
    Private Sub inptxtHexN_TextChanged(sender As Object, e As EventArgs) Handles inptxtHexN.TextChanged
        If Not InternalCall Then
            ElribexName = ""
            If Not IsValidColorString(inptxtHexN.Text) Then Exit Sub
            ' The new transparency field is not updated from the hex value.
            _ColorN = ColorFromHexString(inptxtHexN.Text)
            RefreshControls()
        End If
    End Sub


    ''' <summary>
    ''' Clicking the original preview restores the original color as the new one; the original
    ''' itself is unchanged.
    ''' </summary>
    Private Sub inpimgColorO_Click(sender As Object, e As EventArgs) Handles inpimgColorO.Click
        _ColorN = _ColorO
        RefreshControls()
    End Sub

    ''' <summary>
    ''' A double click on any preview, list or the form hides the dialog without setting
    ''' DialogResult, leaving the new color as it is.
    ''' </summary>
    Private Sub CloseMe(sender As Object, e As EventArgs) Handles inpimgClosestKnownColor.DoubleClick, inpimgColorN.DoubleClick, inpimgColorO.DoubleClick, lstViewItem.DoubleClick, lstColorSpecial.DoubleClick, Me.DoubleClick
        Hide()
    End Sub

    Private Sub inpimClosestKnownColor_Click(sender As Object, e As EventArgs) Handles inpimgClosestKnownColor.Click
        _ColorN = _ColorA
        RefreshControls()
    End Sub

    ''' <summary>
    ''' All four view toggles share this handler, which reads every toggle state at once, so it does
    ''' not matter which one was clicked.
    ''' </summary>
    Private Sub ribtogSimilarColor_Click(sender As Object, e As EventArgs) Handles ribtogSimilarColor.Click, ribtogSpecialColors.Click, ribtogOriginal.Click, ribtogListOfKnownColors.Click
        If Not InternalCall Then
            ShowSimilarColor = ribtogSimilarColor.Pressed
            ShowListOfKnownColors = ribtogListOfKnownColors.Pressed
            ShowListOfSpecialColors = ribtogSpecialColors.Pressed
            ShowOriginalColors = ribtogOriginal.Pressed
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Caption options change the item text in both lists, so both lists are rebuilt before the
    ''' refresh.
    ''' </summary>
    Private Sub ribchkColorNames_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkColorNames.CheckedChanged, ribchkColorRGB.CheckedChanged
        If Not InternalCall Then
            ShowColorNames = ribchkColorNames.Checked
            ShowColorRGB = ribchkColorRGB.Checked
            RefreshSpecialList()
            RefreshKnownColorList()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Frame is recomputed here before ImageWidth takes the new value, so it uses the previous
    ''' width; the preview size is also set to the tile size.
    ''' </summary>
    Private Sub ribnumTilesize_ValueChanged(sender As Object, e As EventArgs) Handles ribnumTilesize.ValueChanged
        If Not InternalCall Then
            Frame = New Rectangle(0, 0, ImageWidth - 1, ImageWidth - 1)               ' Image size of the items outline
            ImageWidth = Convert.ToInt32(ribnumTilesize.Value) : _ImageSize = ImageWidth
            RefreshSpecialList()
            RefreshKnownColorList()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Marks the form as shown, which unlocks RefreshKnownColorList, then builds both lists for the
    ''' first time.
    ''' </summary>
    Private Sub KnownColorEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IAmShown = True
        RefreshSpecialList()
        RefreshKnownColorList()
    End Sub

    ''' <summary>
    ''' Restores only the new color; the view options and the transparency field keep their current
    ''' values.
    ''' </summary>
    Private Sub ribbutReset_Click(sender As Object, e As EventArgs) Handles ribbutReset.Click
        _ColorN = _ColorO
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The three palette toggles form one group; the pressed button of the group selects the
    ''' palette index.
    ''' </summary>
    Private Sub ribtogBaseColors_Click(sender As Object, e As EventArgs) Handles ribtogBaseColors.PressedButtonChanged
        If Not InternalCall Then
            Dim sender_Button As C1.Win.Ribbon.RibbonToggleButton = ribtogBaseColors.PressedButton
            If sender_Button Is ribtogBaseColors Then
                ShowColorPaletteIndex = 2
            ElseIf sender_Button Is ribtogWindowsPalette Then
                ShowColorPaletteIndex = 1
            ElseIf sender_Button Is ribtogSystemColors Then
                ShowColorPaletteIndex = 0
            End If
            RefreshKnownColorList()
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' In simple mode the picker holds the edit, so its color becomes the result; in the full
    ''' layout the new color is already current.
    ''' </summary>
    Private Sub ribbutAccept_Click(sender As Object, e As EventArgs) Handles ribbutAccept.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        If SimpleMode Then _ColorN = colPicker.Color()
        Hide()
    End Sub

    ''' <summary>
    ''' Restores the original so that Color returns the starting value after a cancel.
    ''' </summary>
    Private Sub ribbutCancel_Click(sender As Object, e As EventArgs) Handles ribbutCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        _ColorN = _ColorO
        Hide()
    End Sub

    ''' <summary>
    ''' Leaving the picker, by focus or by mouse, copies its color into the new color and refreshes
    ''' everything else.
    ''' </summary>
    Private Sub colPicker_Leave(sender As Object, e As EventArgs) Handles colPicker.Leave, colPicker.MouseLeave
        _ColorN = colPicker.Color()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' In simple mode a confirmed drop-down yields the picker's color only if it was modified,
    ''' otherwise the original; the drop-down is then opened again so the picker stays expanded.
    ''' </summary>
    Private Sub colPicker_DropDownClosed(sender As Object, e As C1.Win.C1Input.DropDownClosedEventArgs) Handles colPicker.DropDownClosed
        If e.Selected Then
            If SimpleMode Then
                If colPicker.Modified Then
                    _ColorN = colPicker.Color()
                Else
                    _ColorN = _ColorO
                End If
            End If
        End If

        colPicker.OpenDropDown()
    End Sub

    ''' <summary>
    ''' A double click on the picker accepts its color and hides the dialog with OK.
    ''' </summary>
    Private Sub colPicker_DoubleClick(sender As Object, e As EventArgs) Handles colPicker.DoubleClick
        DialogResult = System.Windows.Forms.DialogResult.OK
        _ColorN = colPicker.Color()
        Hide()
    End Sub

    ''' <summary>
    ''' Only when shown modally, the picker's drop-down is opened and then adjusted: a black 100×100
    ''' button is added to its third tab page, which is renamed, the labels are given German RGB
    ''' captions and the OK button is hidden.
    ''' </summary>
    Private Sub KnownColorEditor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.Modal Then
            colPicker.OpenDropDown()
            colPicker.ShowDropDownButton = False
            colPicker.AllowTransparent = True
            colPicker.AcceptsEscape = True
            colPicker.AcceptsReturn = True

            Dim C As New C1.Win.C1Input.C1Button
            C.Name = "Blind" : C.Size = New Size(100, 100)
            C.BackColor = System.Drawing.Color.Black
            C.Visible = True : C.Location = New System.Drawing.Point(50, 20)
            ' Relies on the drop-down form's first control being the docking tab with at least
            ' three pages; any other layout would throw here.
            Dim CP As C1.Win.C1Command.C1DockingTab = CType(colPicker.DropDownForm.Controls(0), C1.Win.C1Command.C1DockingTab)
            CP.TabPages(2).Controls.Add(C)
            CP.TabPages(2).Text = "benutzerdefiniert"
            For Each item As Control In CP.TabPages(2).Controls(0).Controls
                If TypeOf item Is C1.Win.C1Input.C1Label Then
                    Dim LBL = CType(item, C1.Win.C1Input.C1Label)
                    LBL.Text = LBL.Text
                    If item.Name = "c1Label1" Then item.Text = "Rot:"
                    If item.Name = "c1Label2" Then item.Text = "Grün:"
                    If item.Name = "c1Label3" Then item.Text = "Blau:"
                End If
                If item.Name = "btnOk" Then item.Visible = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Switching to the full layout copies the picker color through the Color property, which also
    ''' makes it the new original; switching to simple mode opens the picker drop-down.
    ''' </summary>
    Private Sub ribbutSimple_Click(sender As Object, e As EventArgs) Handles ribbutSimple.Click
        If SimpleMode Then
            SimpleMode = False
            Me.Color = colPicker.Color
            SetMode()
        Else
            SimpleMode = True
            SetMode()
            colPicker.OpenDropDown()
            colPicker.ShowDropDownButton = False
            colPicker.ShowCustomButton = False
        End If
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Hovering over any of these ribbon buttons moves focus to the ribbon.
    ''' </summary>
    Private Sub ribbutAccept_MouseEnter(sender As Object, e As EventArgs) Handles ribbutAccept.MouseEnter, ribbutCancel.MouseEnter, ribbutReset.MouseEnter, ribbutSimple.MouseEnter
        ribbutAccept.Ribbon.Focus()
        ribbutAccept.Ribbon.Focus()
    End Sub
#End Region

End Class
End Namespace
