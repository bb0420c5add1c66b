' Declares the editor form's constructor and the per-instance fields it starts from: default
' sizing, colour theme, selection and mouse-drag flags, and a fresh bitmap definition, all
' initialised before the designer code runs.
Imports Elribex.Foundation.Basics.Scripting
Imports Elribex.Foundation.Controls.Bitmaps
Imports System

Imports C1.Win.C1Command
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne.Views
Imports Elribex.Foundation.Basics.Drawing
Imports C1.C1Word.Tables
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Media.WAV
Imports Elribex.Foundation.Acoustics

Imports Elribex.Foundation.Controls.COne.Windows
Imports System.Drawing.Drawing2D
Imports C1.Win.FlexChart
Imports System.ComponentModel.DataAnnotations
Imports C1.C1Word.Fields
Imports System.Drawing.Text
Imports System.Drawing.Imaging

Namespace Editors

Partial Public Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Builds the form's controls through the designer-generated initializer; the fields below
    ''' already hold their initial values by then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts at the zero value of the theme enumeration.
    ''' </summary>
    Private CurrentStandardColorTheme As Basics.Drawing.PredefinedColorThemeNames = 0


    Private AutomaticSize As Boolean = True
    ''' <summary>
    ''' Width and height each default to 32.
    ''' </summary>
    Private DevWidth As Integer = 32
    Private DevHeight As Integer = 32
    Private IAmLoaded As Boolean = False
#Region " Inplamentationsbereich des Codes unserer Anwendung "

    Private CurrentChild As Integer = 0

    Private ShowComposit As Boolean = True

    Private SelectionGroupDirty As Boolean = True
    Private Definition As New BitmapDefinition

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so this captures the form's size before
    ''' the designer sets it.
    ''' </summary>
    Private OSize As Size = Me.Size
    Private ResizeEvent As Boolean = False

    Private PicMouse As New Point(0, 0)

    Private PicDragMode As Boolean = False

    Private NewChild As Boolean = False

#End Region


End Class
End Namespace
