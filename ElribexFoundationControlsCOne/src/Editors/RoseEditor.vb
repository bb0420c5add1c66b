Imports C1.Win.C1InputPanel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Chart
Imports C1.Win.C1SplitContainer
Imports System.ComponentModel
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Sonics.Quataza
Imports Elribex.Foundation.Sonics
Imports Elribex.Foundation.Drawing

Namespace Editors
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class RoseEditor
        Inherits ccEditorBase

        ''' <summary>
        ''' Container the designer uses for components that must be disposed together with this
        ''' editor.
        ''' </summary>
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' These designer-created fields come in numbered pairs, with RibbonTopToolBar n declared
        ''' next to RibbonBottomToolBar n. As Friend WithEvents fields, they can be reached from
        ''' anywhere in this assembly, and Handles clauses in any partial part of RoseEditor can use
        ''' them.
        ''' </summary>
        Friend WithEvents RibbonBottomToolBar30 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar31 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar31 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar32 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar32 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar33 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar33 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar34 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar34 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar35 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar35 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar36 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar36 As C1.Win.Ribbon.RibbonBottomToolBar
        ''' <summary>
        ''' SetTooltipps refers to this button by its field name, so renaming it here means changing
        ''' that call too. InitializeComponent must have created the button before SetTooltipps
        ''' runs. The New(asControl) constructor makes sure of that by calling SetTooltipps last.
        ''' </summary>
        Friend WithEvents ribbutRedoRose As C1.Win.Ribbon.RibbonButton
        Friend WithEvents RibbonTopToolBar37 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar37 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar38 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar38 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar39 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar39 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar40 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar40 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar41 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar41 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar42 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar42 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar43 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar43 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar44 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar44 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar45 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar45 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar46 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar46 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar47 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar47 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar48 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar48 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar49 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar49 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar50 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar50 As C1.Win.Ribbon.RibbonBottomToolBar
        ''' <summary>
        ''' SetTooltipps gives no tooltip to this group, to ribchkReverseRevolution or to
        ''' ribnumAdditionalRotation. An editor built with either constructor therefore shows no
        ''' tooltip text for these three unless one is set on them directly.
        ''' </summary>
        Friend WithEvents ribgrpRoses As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribchkReverseRevolution As C1.Win.Ribbon.RibbonCheckBox
        ''' <summary>
        ''' The toolbar numbering continues across the other controls declared in between, so each
        ''' top and bottom toolbar with the same number still form one pair.
        ''' </summary>
        Friend WithEvents RibbonTopToolBar51 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar51 As C1.Win.Ribbon.RibbonBottomToolBar
        ''' <summary>
        ''' A RibbonNumericBox holds a number rather than free text. Nothing shown here reads it or
        ''' sets its range, so its limits come from the designer settings.
        ''' </summary>
        Friend WithEvents ribnumAdditionalRotation As C1.Win.Ribbon.RibbonNumericBox
        Friend WithEvents RibbonTopToolBar52 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents RibbonBottomToolBar52 As C1.Win.Ribbon.RibbonBottomToolBar

#Region "Constants"
        ''' <summary>
        ''' Because these widths are Private Const, they are fixed at compile time and visible only
        ''' inside RoseEditor, across all of its partial files. Changing one value changes every
        ''' place that uses it at once.
        ''' </summary>
        Private Const InputLabelWidth As Integer = 70
        Private Const InputNumericWidth As Integer = 100
        Private Const InputTextBoxWidth As Integer = 100
#End Region

#Region "Instance variables"

        ''' <summary>
        ''' Needed for shown decimal in annulus grid line
        ''' </summary>
        ' Private Property LabelGridAsDifference As Boolean -- declared in RoseEditor.ItemsAndDisplay.vb

        Private _mainRibbon As C1Ribbon
        ''' <summary>
        ''' The field is typed as ccBaseRibbonForm, the class that ccEditorBase inherits, so it can
        ''' hold any ribbon form, including another editor. Like every reference field, it stays
        ''' Nothing until something assigns it, and reading members through it before then throws a
        ''' NullReferenceException.
        ''' </summary>
        Private _mainForm As ccBaseRibbonForm

        ' Rose tab
        Private _tabGroupRose As RibbonContextualTabGroup
        ''' <summary>
        ''' This is not WithEvents either, so AddHandler and RemoveHandler are the only way to
        ''' attach or detach its events.
        ''' </summary>
        Private _ribbonTab As RibbonTab
#End Region

        ''' <summary>
        ''' This array is Nothing until it is assigned. Reading Length or any element before then
        ''' throws a NullReferenceException.
        ''' </summary>
        Private _tags() As String

    End Class
End Namespace
