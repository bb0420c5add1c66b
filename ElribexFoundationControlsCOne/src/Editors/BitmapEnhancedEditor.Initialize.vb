' Prepares the bitmap editor form once, before use: it calls the base form's setup, then registers
' the preview picture boxes with their pixel sizes and sets the range, step and unit of each
' numeric input. It fills the color combo boxes from enums, wires click and double-click on every
' preview box, and lines up label, field and button widths. The widths come from measuring sample
' texts; LargeTextwidth is measured again before each group, so each group gets its width from a
' different sample. The ribbon, status bar, list, images and tooltips are set up last, in a fixed
' order, after all sizes are in place.
Imports System.ComponentModel
Imports C1.Win.C1InputPanel
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.Bitmaps
Imports Elribex.Foundation.Basics.Drawing

Namespace Editors
Partial Public Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

#Region "Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Shadows hides the base member of the same name instead of overriding it, so a call through a
    ''' ccBaseRibbonForm reference reaches the base version, not this one; the base version is still
    ''' run explicitly as the first step.
    ''' </summary>
    Private Shadows Sub InitializeControl()

        MyBase.InitializeControl()

        Dim LargeTextwidth As Integer = 0

        ' Set before any control is touched and left set for the rest of this method.
        InternalCall = True

        Me.Text = "CC - Vektor Bitmap Editor"

        ' Each preview box is mapped to its nominal pixel size; Dictionary.Add throws on a
        ' duplicate key, so each box may appear only once.
        PicDic = New Dictionary(Of PictureBox, Size)
        PicDic.Add(Me.pic16, New Size(16, 16))
        PicDic.Add(Me.pic24, New Size(24, 24))
        PicDic.Add(Me.pic32, New Size(32, 32))
        PicDic.Add(Me.pic48, New Size(48, 48))
        PicDic.Add(Me.pic64, New Size(64, 64))
        PicDic.Add(Me.pic96, New Size(96, 96))
        PicDic.Add(Me.pic128, New Size(128, 128))
        PicDic.Add(Me.pic256, New Size(256, 256))
        ' Size is a structure, so the resizable box's entry holds a copy of its current size; for
        ' example, a box that is 200 by 150 here is stored as Size(200,150), and a later resize
        ' does not change this entry.
        PicDic.Add(Me.picResizable, New Size(Me.picResizable.Width, picResizable.Height))

        ' The 48-pixel preview is the preselected icon until IconSelection_Click chooses another.
        CurrentIcon = Me.pic48

        ' The width of the sample text "#100 %##" becomes the common width of the numeric inputs
        ' below.
        LargeTextwidth = InputPanelTools.ResizeTextProperty(lblCode, "#100 %##", True, False).Width

        ' For the pixel, percent and degree inputs, NoStandardFormat plus CurrencySymbol shows the
        ' unit next to the value, and DecimalPlaces 0 limits them to whole numbers.
        With inpnumResolutionFrom
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "px"
            .Maximum = New Decimal(10000)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        With inpnumResolutionUpTo
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "px"
            .Maximum = New Decimal(10000)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            ' The upper bound field is half as wide again as the others; a measured width of 61
            ' gives 91.5, which CInt rounds to the even 92.
            .Width = CInt(1.5 * LargeTextwidth)
        End With
        With inpnumBGradientOpaqueness
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(100)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        With inpnumOpaqueBackColor
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(100)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        With inpnumOpaqueLineColor
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(100)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        With inpnumOpaqueFillColor
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(100)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        With inpnumOpaqueGradientColor
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(100)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        ' The range 0 to 65535 covers every 16-bit character code; this input has no unit and
        ' steps by 1.
        With inpnumCharacterCode
            .DecimalPlaces = 0
            .Maximum = New Decimal(65535)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(1)
            .Width = LargeTextwidth
        End With
        ' The minimum of 1 keeps a line thickness of zero from being entered.
        With inpnumLineThickness
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "px"
            .Maximum = New Decimal(20)
            .Minimum = New Decimal(1)
            .Increment = New Decimal(1)
            .Width = LargeTextwidth
        End With
        ' The range from -360 to 360 allows a full turn in either direction.
        With inpnumFRotation
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "°"
            .Maximum = New Decimal(360)
            .Minimum = New Decimal(-360)
            .Increment = New Decimal(5)
            .Width = LargeTextwidth
        End With
        ' Height and width are both held between 5 and 5000 pixels.
        With inpnumHeight
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "px"
            .Maximum = New Decimal(5000)
            .Minimum = New Decimal(5)
            .Increment = New Decimal(1)
            .Width = LargeTextwidth
        End With
        With inpnumWidth
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "px"
            .Maximum = New Decimal(5000)
            .Minimum = New Decimal(5)
            .Increment = New Decimal(1)
            .Width = LargeTextwidth
        End With
        ' No DecimalPlaces or format is set for this input or the next, so they keep the control's
        ' own settings; the minimum of 0.01 keeps the factor above zero, and one step from 1.00
        ' gives 1.05.
        With inpnumFSize
            .Maximum = New Decimal(10)
            .Minimum = 0.01D
            .Increment = 0.05D
            .Width = LargeTextwidth
        End With
        With inpnumHeightFactor
            .Maximum = New Decimal(10)
            .Minimum = 0.01D
            .Increment = 0.05D
            .Width = LargeTextwidth
        End With
        ' One decimal place is needed so the 0.5 step shows; the shift runs from -150 to 150
        ' percent on each axis.
        With inpnumFShiftX
            .DecimalPlaces = 1
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(150)
            .Minimum = New Decimal(-150)
            .Increment = 0.5D
            .Width = LargeTextwidth
        End With
        With inpnumFShiftY
            .DecimalPlaces = 1
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "%"
            .Maximum = New Decimal(150)
            .Minimum = New Decimal(-150)
            .Increment = 0.5D
            .Width = LargeTextwidth
        End With
        ' Both gradient angle inputs step by 10 degrees between 0 and 360.
        With inpnumGradientAngle
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "°"
            .Maximum = New Decimal(360)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(10)
            .Width = LargeTextwidth
        End With
        With inpnumBGradientAngle
            .DecimalPlaces = 0
            .StandardFormat = InputNumberFormat.NoStandardFormat
            .CurrencySymbol = "°"
            .Maximum = New Decimal(360)
            .Minimum = New Decimal(0)
            .Increment = New Decimal(10)
            .Width = LargeTextwidth
        End With


        ' The theme combo is filled from PredefinedColorThemeNames, while all five color combos
        ' share ColorMeaningDE, so they offer the same entries.
        InputPanelTools.FillComboBoxWithEnum(inpcmbColorTheme, GetType(PredefinedColorThemeNames), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbFFillColor, GetType(ColorMeaningDE), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbFOutlineColor, GetType(ColorMeaningDE), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbBackColor, GetType(ColorMeaningDE), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbGradientColor, GetType(ColorMeaningDE), True, False, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbBGradientColor, GetType(ColorMeaningDE), True, False, False)

        ' These labels show each fixed preview's pixel size.
        lbl16.Value = "16"
        lbl32.Value = "32"
        lbl24.Value = "24"
        lbl48.Value = "48"
        lbl64.Value = "64"
        lbl96.Value = "96"
        lbl128.Value = "128"
        lbl256.Value = "256"

        ' In Windows Forms a double-click raises Click before DoubleClick, so IconSelection_Click
        ' has already run for the same box when SaveBitMaps is called.
        AddHandler Me.pic16.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic24.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic32.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic48.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic64.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic96.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic128.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.pic256.DoubleClick, AddressOf SaveBitMaps
        AddHandler Me.picResizable.DoubleClick, AddressOf SaveBitMaps

        AddHandler Me.pic16.Click, AddressOf IconSelection_Click
        AddHandler Me.pic24.Click, AddressOf IconSelection_Click
        AddHandler Me.pic32.Click, AddressOf IconSelection_Click
        AddHandler Me.pic48.Click, AddressOf IconSelection_Click
        AddHandler Me.pic64.Click, AddressOf IconSelection_Click
        AddHandler Me.pic96.Click, AddressOf IconSelection_Click
        AddHandler Me.pic128.Click, AddressOf IconSelection_Click
        AddHandler Me.pic256.Click, AddressOf IconSelection_Click
        AddHandler Me.picResizable.Click, AddressOf IconSelection_Click

        ' A second measurement, taken from a longer label-like sample, sets the label column width
        ' for the shape, font, line and gradient settings.
        LargeTextwidth = InputPanelTools.ResizeTextProperty(lblCode, "relativ nach rechts#", True, False).Width

        lblResolutionFrom.ElementWidth = LargeTextwidth
        lblFFillColor.ElementWidth = LargeTextwidth
        lblFOutlineColor.ElementWidth = LargeTextwidth
        lblLineThickness.ElementWidth = LargeTextwidth
        lblFRight.ElementWidth = LargeTextwidth
        lblFDown.ElementWidth = LargeTextwidth
        lblFRotation.ElementWidth = LargeTextwidth
        lblFont.ElementWidth = LargeTextwidth
        lblCode.ElementWidth = LargeTextwidth
        lblFSize.ElementWidth = LargeTextwidth
        lblHeightFactor.ElementWidth = LargeTextwidth
        lblListForms.ElementWidth = LargeTextwidth
        lblDeckFuellung.ElementWidth = LargeTextwidth
        lblDeckUmriss.ElementWidth = LargeTextwidth
        lblFillStyle.ElementWidth = LargeTextwidth
        lblLineStyle.ElementWidth = LargeTextwidth
        lblDeckGradient.ElementWidth = LargeTextwidth
        lblGradientColor.ElementWidth = LargeTextwidth
        lblGradientAngle.ElementWidth = LargeTextwidth
        lblGradient.ElementWidth = LargeTextwidth

        ' Each of these buttons shows only its small icon at the left; the text is emptied so the
        ' button stays narrow.
        With inpbutFResetSize
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutFontEditor
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutLineStyle
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutFillStyle
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutResetFRotation
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutFResetShift
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With
        With inpbutResetHeightFactor
            .ImageAlign = InputImageAlignment.ImageWest
            .ImageSize = SmallIconSize
            .Text = ""
        End With

        ' A third measurement uses the longest color field label plus one character, so no label
        ' in this group is cut off.
        LargeTextwidth = InputPanelTools.ResizeTextProperty(lblBright1, "Text/Hintergrund dunkel 1#", True, False).Width

        lblDeckHintergrund.ElementWidth = LargeTextwidth
        lblBackground.ElementWidth = LargeTextwidth
        ' These two labels are sized through Width, while the rest of this group use ElementWidth.
        lblHeight.Width = LargeTextwidth
        lblWidth.Width = LargeTextwidth
        lblBGradient.ElementWidth = LargeTextwidth
        lblBGradientAngle.ElementWidth = LargeTextwidth
        lblBGradientColor.ElementWidth = LargeTextwidth
        lblBGradientOpaqueness.ElementWidth = LargeTextwidth
        lblColorScheme.ElementWidth = LargeTextwidth
        lblDark1.ElementWidth = LargeTextwidth
        lblDark2.ElementWidth = LargeTextwidth
        lblBright1.ElementWidth = LargeTextwidth
        lblBright2.ElementWidth = LargeTextwidth
        lblAccent1.ElementWidth = LargeTextwidth
        lblAccent2.ElementWidth = LargeTextwidth
        lblAccent3.ElementWidth = LargeTextwidth
        lblAccent4.ElementWidth = LargeTextwidth
        lblAccent5.ElementWidth = LargeTextwidth
        lblAccent6.ElementWidth = LargeTextwidth
        lblHyperlink.ElementWidth = LargeTextwidth
        lblVisitedHyperlink.ElementWidth = LargeTextwidth

        ' Farbfelder-Labels kürzen
        lblDark1.Text = "Text/Hintergrund dunkel 1"
        lblDark2.Text = "Text/Hintergrund dunkel 2"
        lblBright1.Text = "Text/Hintergrund hell 1"
        lblBright2.Text = "Text/Hintergrund hell 2"
        lblAccent1.Text = "Akzent 1"
        lblAccent2.Text = "Akzent 2"
        lblAccent3.Text = "Akzent 3"
        lblAccent4.Text = "Akzent 4"
        lblAccent5.Text = "Akzent 5"
        lblAccent6.Text = "Akzent 6"
        lblHyperlink.Text = "Hyperlink"
        lblVisitedHyperlink.Text = "besuchter Link"

        ' Breite der Farbfelder und der Combobox einer Farbfeld-ComboBox anpassen
        LargeTextwidth = InputPanelTools.ResizeTextProperty(inpbutDark1, "ARGB(255,255,255,255)", True, False).Width + 25
        ' The measured ARGB sample gets 25 pixels of extra room; for example, a measured 130 gives
        ' 155, applied to both ElementWidth and Width of the theme combo and color buttons, while
        ' the two background combos get only Width.
        inpcmbColorTheme.ElementWidth = LargeTextwidth
        inpbutDark1.ElementWidth = LargeTextwidth
        inpbutDark2.ElementWidth = LargeTextwidth
        inpbutBright1.ElementWidth = LargeTextwidth
        inpbutBright2.ElementWidth = LargeTextwidth
        inpbutAccent1.ElementWidth = LargeTextwidth
        inpbutAccent2.ElementWidth = LargeTextwidth
        inpbutAccent3.ElementWidth = LargeTextwidth
        inpbutAccent4.ElementWidth = LargeTextwidth
        inpbutAccent5.ElementWidth = LargeTextwidth
        inpbutAccent6.ElementWidth = LargeTextwidth
        inpbutHyperlink.ElementWidth = LargeTextwidth
        inpbutVisitedHyperlink.ElementWidth = LargeTextwidth
        inpcmbColorTheme.Width = LargeTextwidth
        inpbutDark1.Width = LargeTextwidth
        inpbutDark2.Width = LargeTextwidth
        inpbutBright1.Width = LargeTextwidth
        inpbutBright2.Width = LargeTextwidth
        inpbutAccent1.Width = LargeTextwidth
        inpbutAccent2.Width = LargeTextwidth
        inpbutAccent3.Width = LargeTextwidth
        inpbutAccent4.Width = LargeTextwidth
        inpbutAccent5.Width = LargeTextwidth
        inpbutAccent6.Width = LargeTextwidth
        inpbutHyperlink.Width = LargeTextwidth
        inpbutVisitedHyperlink.Width = LargeTextwidth
        inpcmbBGradientColor.Width = LargeTextwidth
        inpcmbBackColor.Width = LargeTextwidth

        ' The color scheme is assigned only after all the color field widths are set.
        ColorScheme = ColorTheme.Elribex()

        ' The ribbon is styled and panStatus is added as the status bar before the status is set
        ' to ready.
        RibbonTools.SetStyle(MyBase.Ribbon)
        AddStatusbar(panStatus)

        StatusManager.SetToReady()

        ' The list is filled before FinalizeControl runs.
        FillList()

        FinalizeControl()

        ' Images are assigned after the buttons' image size and alignment were set above; tooltips
        ' are the last step.
        SetImages()

        SetTooltips()

    End Sub

#End Region

End Class
End Namespace
