' Modal dialog that edits the numeric settings of one numeric box, either an input-panel item or a
' ribbon item, depending on which constructor is used. InitializeControl sets up the editors and
' then calls RefreshControls, which loads the target's current values. Changing the decimal places
' writes the value back to the target and refreshes the fields again.
Imports C1.Win.C1InputPanel

Partial Public Class InputNumDialog
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Each constructor sets only one of these two targets and leaves the other as Nothing, so the
    ''' null checks below act on a single target.
    ''' </summary>
    Private PanelItem As C1.Win.C1InputPanel.InputNumericBox = Nothing
    Private RibbonItem As C1.Win.Ribbon.RibbonNumericBox = Nothing

    Public Sub New(ByVal NumControl As C1.Win.C1InputPanel.InputNumericBox)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Text = "Einstellungen für die numerische Eingabe"
        PanelItem = NumControl
        InitializeControl()
    End Sub
    Public Sub New(ByVal NumControl As C1.Win.Ribbon.RibbonNumericBox)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Text = "Einstellungen für die numerische Eingabe"
        RibbonItem = NumControl
        InitializeControl()
    End Sub
    Private Shadows Sub InitializeControl()
        ' Shadows hides the base method, and MyBase runs first so the base setup is done before
        ' this dialog adds its own.
        MyBase.InitializeControl()
        With inpnumDecimalplaces
            .DecimalPlaces = 0
            ' The currency format is given this word as its symbol, so the spinner shows its
            ' number followed by the word as a unit label.
            .StandardFormat = InputNumberFormat.C
            .CurrencySymbol = "Dezimalstellen"

            ' This limits decimal places to whole steps from 0 to 10.
            .Maximum = CDec(10)
            .Minimum = CDec(0)
            .Increment = CDec(1)

        End With
        Dim Width As Integer = 0
        ' The width returned for the decimal-places label text is applied to every label and input
        ' so the rows line up.
        Width = InputPanelTools.ResizeTextProperty(lblDecimalplaces, "Anzahl der Dezimalstellen", True, False).Width
        lblDecimalplaces.ElementWidth = Width
        lblMaximum.ElementWidth = Width
        lblMinimum.ElementWidth = Width
        lblStep.ElementWidth = Width
        inptxtMaximum.ElementWidth = Width
        inptxtMinimum.ElementWidth = Width
        inpnumDecimalplaces.ElementWidth = Width
        inpnumStep.ElementWidth = Width

        Call RefreshControls()
    End Sub
    Private Shadows Sub RefreshControls()
        MyBase.RefreshControls()
        If PanelItem IsNot Nothing Then
            With PanelItem
                inpnumDecimalplaces.Value = .DecimalPlaces
                inptxtMaximum.Text = .Maximum.ToString
                inptxtMinimum.Text = .Minimum.ToString
                inpnumStep.Value = .Increment
            End With
        End If
        If RibbonItem IsNot Nothing Then
            With RibbonItem
                inpnumDecimalplaces.Value = .DecimalPlaces
                inptxtMaximum.Text = .Maximum.ToString
                inptxtMinimum.Text = .Minimum.ToString
                inpnumStep.Value = .Increment
            End With
        End If
    End Sub
    Private Sub inpnumDecimalplaces_ValueChanged(sender As Object, e As EventArgs) Handles inpnumDecimalplaces.ValueChanged
        ' Skipped while InternalCall is set. Otherwise the spinner value is converted with CInt,
        ' sent to whichever target exists, and the fields are reloaded from it.
        If Not InternalCall Then
            If PanelItem IsNot Nothing Then PanelItem.DecimalPlaces = CInt(inpnumDecimalplaces.Value)
            If RibbonItem IsNot Nothing Then RibbonItem.DecimalPlaces = CInt(inpnumDecimalplaces.Value)
            Call RefreshControls()
        End If
    End Sub
End Class
