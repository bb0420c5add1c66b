' Shows a dialog for entering an X, Y, Z point. The constructor stores the starting values and
' configures the three number inputs, and RefreshControls writes the stored values into them. The
' X, y and z properties read the inputs live, so after the dialog closes they return what the user
' typed, not the starting values. The OK and Cancel buttons set DialogResult before closing, so
' the caller can tell whether to use the result.
Imports System.ComponentModel

Namespace Editors
Public Class SimplePointEdit
    Inherits ccBaseRibbonForm
    Public Sub New(x As Double, y As Double, z As Double, Optional Header As String = "Punkteingabe", Optional UnitSymbol As String = "")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        C1InputPanel1.Dock = DockStyle.Fill

        Me.Text = Header
        ' The Double arguments are converted to Decimal here. A value outside the Decimal range,
        ' or NaN, throws an OverflowException.
        Me._X = x
        Me._Y = y
        Me._Z = z
        inpnumX.StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
        inpnumY.StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
        inpnumZ.StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.Decimal
        inpnumX.CurrencySymbol = UnitSymbol
        inpnumY.CurrencySymbol = UnitSymbol
        inpnumZ.CurrencySymbol = UnitSymbol
        ' Widening the limits to the full Decimal range keeps the inputs from clamping large
        ' coordinates.
        inpnumX.Maximum = Decimal.MaxValue
        inpnumX.Minimum = Decimal.MinValue
        inpnumY.Maximum = Decimal.MaxValue
        inpnumY.Minimum = Decimal.MinValue
        inpnumZ.Maximum = Decimal.MaxValue
        inpnumZ.Minimum = Decimal.MinValue
        RefreshControls()
    End Sub
    ''' <summary>
    ''' Shadows the base method, so only calls made through this type run this version. It runs the
    ''' base refresh first and then pushes the stored values into the inputs.
    ''' </summary>
    Protected Shadows Sub RefreshControls()
        MyBase.RefreshControls()
        inpnumX.Value = _X
        inpnumY.Value = _Y
        inpnumZ.Value = _Z
    End Sub
    Private _X As Decimal = 0
    Private _Y As Decimal = 0
    Private _Z As Decimal = 0
    ReadOnly Property X As Double
        Get
            Return inpnumX.Value
        End Get
    End Property
    ReadOnly Property y As Double
        Get
            Return inpnumY.Value
        End Get
    End Property
    ReadOnly Property z As Double
        Get
            Return inpnumZ.Value
        End Get
    End Property
    Private Sub C1Button1_Click(sender As Object, e As EventArgs) Handles C1Button1.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub C1Button2_Click(sender As Object, e As EventArgs) Handles C1Button2.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
