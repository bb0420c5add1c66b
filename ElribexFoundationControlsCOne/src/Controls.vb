''' <summary>
''' Declares the shared types for these controls. One interface has tooltip overloads for ribbon
''' items, groups and tabs, for plain controls, for input components and for single grid columns.
''' The rest are enums that pick chart axis ticks and labels, output ratio, resolution and width,
''' clipboard copy modes, link kinds and tooltip sources.
''' </summary>
Public Interface IToolTip

    Sub SetToolTip(RibbonItem As C1.Win.Ribbon.RibbonItem, ToolTipText As String)

    ''' <summary>
    ''' Only the group overload takes a second, optional text for the group's launcher.
    ''' </summary>
    Sub SetToolTip(RibbonGroup As C1.Win.Ribbon.RibbonGroup, ToolTipText As String, Optional LauncherTooltip As String = "")

    Sub SetToolTip(RibbonTab As C1.Win.Ribbon.RibbonTab, ToolTipText As String)

    Sub SetToolTip(Control As Control, ToolTipText As String)

    Sub SetToolTip(InputComponent As C1.Win.C1InputPanel.InputComponent, ToolTipText As String)

    ''' <summary>
    ''' This overload sets the tooltip on one column, chosen by its Integer index, and not on the
    ''' whole grid.
    ''' </summary>
    Sub SetToolTip(FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ColumnIndex%, ToolTipText As String)

End Interface


Public Enum ChartAxisTicks

    keine
    innen
    außen
    beides

End Enum


Public Enum ChartAxisTickLabels

    keine
    hoch
    tief
    nah

End Enum


Public Enum ChartOutputRatio
    AsIs
    Portrait
    LandScape
    Square
End Enum

''' <summary>
''' This enum has four members in the same order as ChartOutputRatio, so values 0 to 3 match when
''' cast between the two.
''' </summary>
Public Enum ChartOutputRatioDE

    Standard
    Hochformat
    Querformat
    Qudrat

End Enum

Public Enum HandlerManagingMode
    Add
    Remove
End Enum

Public Enum ClipboardCopyModeEnumDE
    Daten
    Daten_Spaltenüberschriften
    Daten_Zeilenüberschriften
    Daten_Spalten_und_Zeilen_Überschriften
    Nichts_kopieren
End Enum

Public Enum IntroControlLinkType
    None
    Action
    WebURL
    LocalFile
    BreakingNewsWinLarm
End Enum

Public Enum TooltipSource
    none
    TooltipManager
    Control
End Enum

Public Enum ChartOutputResolution
    ''' <summary>
    ''' The leading underscore is there because names cannot start with a digit. Values count up
    ''' from 0, so _96_dpi is 0 and _600_dpi is 3.
    ''' </summary>
    _96_dpi
    _156_dpi
    _300_dpi
    _600_dpi
End Enum

Public Enum ChartOutputWidth
    _8_cm
    _16_cm
    _22_cm
End Enum
