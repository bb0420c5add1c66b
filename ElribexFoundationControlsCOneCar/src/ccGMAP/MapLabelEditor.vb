' Declares the field side of a designer-generated partial ribbon form class that works on a
' MapLabel. It holds input-panel controls for a picture outline and its reset buttons. It keeps
' separate groups of plain fields that store box, symbol and picture settings as framework types
' such as colors, fonts, hatch styles and dash styles. It also holds helper editor objects, one
' docking tab with four pages, and a LabelChanged event for subscribers.
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Cartographics.PictureSymbolCollection
Imports Elribex.Foundation.Controls.COne.Editors
Imports Elribex.Foundation.Drawing
Imports C1.Win.C1Command

Namespace ccGMAP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MapLabelEditor
    Inherits ccBaseRibbonForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets event procedures elsewhere in the class attach to these input-panel
    ''' controls through Handles clauses, and re-attaches them whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents inpbutPictureOutlineColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel43 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPictureOutlineWidth As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel44 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPictureOutlineDrawStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpimgPictureOutline As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutPictureResetSize As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutPictureResetShift As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutPictureResetRotation As C1.Win.C1InputPanel.InputButton

    ''' <summary>
    ''' The MapLabel instance the form works on; the cached settings below are plain copies kept
    ''' apart from it.
    ''' </summary>
    Private CurrentLabel As MapLabel
    Private FontFactory As Basics.Fonts.FontFactory

    ''' <summary>
    ''' A single flag shared by the picture settings, kept outside the Picture-prefixed group below.
    ''' </summary>
    Private KeepPictureRatio As Boolean
    ''' <summary>
    ''' The box settings use System.Drawing types such as HatchStyle, DashStyle and StringAlignment,
    ''' so they can be passed straight to GDI+ drawing calls.
    ''' </summary>
    Private BoxHatchstyle As Drawing2D.HatchStyle
    Private BoxBackgroundColor As Color
    Private BoxForegroundColor As Color
    Private BoxIsHatched As Boolean
    Private BoxFrameWidth As Single
    Private BoxFrameColor As Color
    Private BoxFrameRadius As Integer
    Private BoxFrameLineStyle As Drawing2D.DashStyle
    Private BoxText As String
    Private BoxCompass As Drawing.Compass
    Private BoxDoOutline As Boolean
    Private BoxDoFill As Boolean
    Private BoxFont As Font
    Private BoxTextColor As Color
    Private BoxShape As BoxShape
    Private BoxTextAlignHorizontal As StringAlignment
    Private BoxTextAlignVertical As StringAlignment
    ''' <summary>
    ''' The box shift is a single Integer, while symbol and picture shifts are each stored as
    ''' separate Single X and Y values.
    ''' </summary>
    Private BoxShift As Integer
    Private BoxJoinSymbol As Boolean

    Private SymbolClass As SymbolType
    ''' <summary>
    ''' The symbol can be described by a vector shape or by a font, font name, style and character,
    ''' chosen through SymbolClass.
    ''' </summary>
    Private SymbolShape As DrawLabel.VectorShape
    Private SymbolFont As Font
    Private SymbolFontname As String
    Private SymbolFontStyle As FontStyle
    Private SymbolCharacter As String
    Private SymbolSize As Single
    Private SymbolFillColor As Color
    Private SymbolOutlineColor As Color
    Private SymbolOutlineWidth As Single
    Private SymbolOutlineLineStyle As Drawing2D.DashStyle
    ''' <summary>
    ''' Rotations are held as Double, while sizes, shifts and widths are held as Single.
    ''' </summary>
    Private SymbolRotation As Double
    Private SymbolDoOutline As Boolean
    Private SymbolDoFill As Boolean
    Private SymbolShiftX As Single
    Private SymbolShiftY As Single
    Private PictureFilename As String
    Private PictureSizeX As Single
    Private PictureSizeY As Single
    Private PictureShiftX As Single
    Private PictureShiftY As Single
    Private PictureTransparentColor As Color
    Private PictureOutlineColor As Color
    Private PictureOutlineWidth As Single
    Private PictureOutlineLineStyle As Drawing2D.DashStyle
    Private PictureRotation As Double
    Private PictureDoOutline As Boolean
    Private PictureDoDraw As Boolean
    Private PictureDoTransparency As Boolean
    ''' <summary>
    ''' Helper editor instances for dash style, line width, hatch, known color and font symbol
    ''' choices, kept as fields so one instance of each can be reused.
    ''' </summary>
    Private LineDashEditor As LineDashEditor
    Private LineWidthEditor As LineWidthEditor
    Private HatchEditor As HatchEditor
    Private ColorEditor As KnownColorEditor
    Private SymbolSelector As FontSymbolSelector

    ''' <summary>
    ''' One docking tab whose four pages group the picture, text box, text and symbol settings.
    ''' </summary>
    Private TC As C1.Win.C1Command.C1DockingTab
    Private TabPicture As C1.Win.C1Command.C1DockingTabPage
    Private TabTextbox As C1.Win.C1Command.C1DockingTabPage
    Private TabText As C1.Win.C1Command.C1DockingTabPage
    Private TabSymbol As C1.Win.C1Command.C1DockingTabPage

    ''' <summary>
    ''' Backing Boolean with a leading underscore, the usual pattern for a property of the same
    ''' name.
    ''' </summary>
    Private _PropertyTabView As Boolean
    ''' <summary>
    ''' Subscribers must match the LabelChangedEventHandler delegate signature.
    ''' </summary>
    Public Event LabelChanged As LabelChangedEventHandler

End Class
End Namespace
