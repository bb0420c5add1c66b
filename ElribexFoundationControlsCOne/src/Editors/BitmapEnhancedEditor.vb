Imports System.ComponentModel
Imports Elribex.Foundation.Controls.Bitmaps
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Drawing
Imports C1.Win.C1InputPanel
Imports System.Drawing.Text
Imports System.Security.Permissions

Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents inpbutLoadColorTheme As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblDark1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutDark1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblBright1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutBright1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblDark2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutDark2 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblBright2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutBright2 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent2 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent3 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent4 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent5 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblAccent6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutAccent6 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblHyperlink As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutHyperlink As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblVisitedHyperlink As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutVisitedHyperlink As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader9 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkAlternatePair As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkInvertColors As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkColorThemeImportant As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents panStatus As C1.Win.C1SplitContainer.C1SplitterPanel
    ''' <summary>
    ''' Keep this name exactly as spelled, because Handles clauses refer to the field by name and a
    ''' rename has to happen everywhere at once.
    ''' </summary>
    Friend WithEvents ribbutSavaAllIconSize As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutSaveAsZip As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    ''' <summary>
    ''' The class carries the DesignerGenerated attribute, so the designer regenerates these
    ''' declarations. A control renamed or removed by hand here and not in the designer leaves the
    ''' two out of step.
    ''' </summary>
    Friend WithEvents ribbutIconLoadFromZip As C1.Win.Ribbon.RibbonButton

    ''' <summary>
    ''' Die Schriftart, die für die Symbolschrift in der XML-Datei verwendet wird.
    ''' </summary>
    Private Symbol As System.Drawing.FontFamily

    ''' <summary>
    ''' Legt fest, welchen Teil welcher Link in den Websites zuewist wird.
    ''' Dieser wird je nachdem, ob die Entwicklerversion scharfgestellt ist oder nicht, aktualisiert.
    ''' </summary>
    Private Link As Dictionary(Of FormEnumeration, String)

    ' Enstprchend der Größe der BitmapBox, in die die Symbole geladen werden.

    ''' <summary>
    ''' A reference field, so it is Nothing until first assigned, and any code that reads it before
    ''' a preview is picked must allow for that.
    ''' </summary>
    Private CurrentIcon As PictureBox

    ''' <summary>
    ''' Ordnet jeder Bildbox der Symbolvorschau ihre Größe zu.
    ''' </summary>
    Private PicDic As Dictionary(Of PictureBox, Size)

    ''' <summary>
    ''' Enthält eine Variable, in der die aktuelle Formdefinitionn gespeichert ist.
    ''' </summary>
    Private G As BitmapChildDefinition

    ''' <summary>
    ''' Dialogfeld, das verwendet wird, um Symbole von Tabellenzellen zu laden.
    ''' </summary>
    Private ResourceDialog As BitmapResourceEditor

    ''' <summary>
    ''' Enthält zusätzlich geladene Schriftarten.
    ''' </summary>
    Private SpecialFonts As PrivateFontCollection

End Class
End Namespace
