' Dialog that binds a C1InputPanel to the License passed to its constructor and exposes it through
' the License property, closing with OK or Cancel.
Imports Elribex.Foundation.Controls.COne
Namespace Global.Elribex.Foundation.Controls.COne
Public Class LicenseEditor

    Private _License As New Elribex.Foundation.Basics.License

    Public Sub New(License As Elribex.Foundation.Basics.License)
        MyBase.New()

        InitializeComponent()

        ' Replaces the instance created by the field initializer, so the panel binds to the
        ' caller's License.
        _License = License

        C1InputPanel1.DataSource = _License

    End Sub

    Public ReadOnly Property License As Elribex.Foundation.Basics.License
        Get
            Return _License
        End Get
    End Property

    Private Sub inpbutOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpbutOK.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Hides rather than disposing, so the License property stays readable afterwards.
        Me.Hide()

    End Sub

    Private Sub inpbutCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpbutCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()

    End Sub

End Class
End Namespace
