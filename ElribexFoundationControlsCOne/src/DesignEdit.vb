' Presents a fixed-size dialog that lists every theme name from the C1 theme controller in a
' drop-down and preselects the one passed to the constructor. Callers read the chosen theme
' through SelectedItem after the dialog closes. Apply closes with OK, and Cancel or the window
' frame leaves Cancel. PreviewPaneHost wraps a print preview control for use inside an input
' panel.
#Region "Imports"

#End Region

#Region "Namespace"

#End Region

#Region "Class"

Public Class DesignEdit
    Inherits ccBaseRibbonForm

#Region "Properties"

#End Region

#Region "Construction"

    Private SelectedTheme As C1.Win.C1InputPanel.InputOption

    Dim PreSelectedThemeName As String

    Public Sub New(SelectedThemeName As String)

        InitializeComponent()
        ' Must be stored before InitializeMe runs, because the combo fill compares each theme name
        ' with this value to choose the preselected entry.
        PreSelectedThemeName = SelectedThemeName
        InitializeMe()

    End Sub
#End Region

#Region "Initializations"

    Protected Sub InitializeMe()

        Text = "Auswahl eines Designs"
        MinimizeBox = False
        MaximizeBox = False
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        ' Cancel is the default, so a dialog closed through the window frame reports no choice;
        ' only Apply sets OK.
        DialogResult = System.Windows.Forms.DialogResult.Cancel

        inppanDesign.Dock = System.Windows.Forms.DockStyle.Fill

#Region "inpcmbDesigns"

        With inpcmbDesign
            .DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
            .Items.Clear()

            Dim tmp() As String = C1.Win.C1Themes.C1ThemeController.GetThemes()
            ' If no theme name matches, this empty option, which is never added to Items, is what
            ' gets selected.
            Dim PreselectedTheme As New C1.Win.C1InputPanel.InputOption
            For Each Theme As String In tmp

                Dim t As New C1.Win.C1InputPanel.InputOption(Theme)
                .Items.Add(t)
                t.Enabled = True
                If Theme = PreSelectedThemeName Then
                    PreselectedTheme = t
                End If
            Next

            .SelectedItem = PreselectedTheme
            .ReadOnly = False
            .Enabled = True
        End With


#End Region


    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub RefreshControls()
        MyBase.RefreshControls()
        InternalCall = True

        InternalCall = False
    End Sub

#End Region

#Region "Functions"

    Public ReadOnly Property SelectedItem As C1.Win.C1Themes.C1Theme
        Get
            ' Returns Nothing when no entry is selected; otherwise the theme is looked up by the
            ' entry's displayed text.
            If inpcmbDesign.SelectedOption Is Nothing Then
                Return Nothing
            End If
            'Ermittle den Namen des ausgewählten Eintrags
            Return C1.Win.C1Themes.C1ThemeController.GetThemeByName(inpcmbDesign.SelectedOption.Text, False)

        End Get
    End Property

#End Region

#Region "Eventhandler"

    Private Sub cmdApply_Click(sender As Object, e As System.EventArgs) Handles inpbutApply.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles inpbutCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region

End Class
#End Region

'PreviewPaneHost
'****************************************************************************************************
''' <summary>
''' Die PreviewPaneHost dient der Erweiterung der C1InputPanel um eine Vorschau.
''' </summary>
Public Class PreviewPaneHost
    Inherits C1.Win.C1InputPanel.InputControlHost

    'Vorschau
    '****************************************************************************************************
    Public Sub New()
        ' The print preview control becomes the control hosted in the panel.
        MyBase.New(New System.Windows.Forms.PrintPreviewControl)
    End Sub
End Class
