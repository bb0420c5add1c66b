' Settings dialog that ties two checkboxes to persisted application settings. Load copies the
' stored values into the boxes, each CheckedChanged writes its box state straight back into
' My.Settings, and Closing writes them to disk.
Imports Elribex.Foundation.Controls.COne

Public Class ZenviTiaSetting
    Inherits ccBaseRibbonForm

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub ZenviTiaSetting_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        MyBase.SetVisualStyle("", False, True)
        Dim Ico As Bitmap = My.Resources.fomaicoans_24
        Me.Icon = Icon.FromHandle(Ico.GetHicon)
        With inpchkDirectStorInJGP
            ' Assigning Checked here raises CheckedChanged, which just writes the same value back.
            .Checked = My.Settings.StoreToOriginalJPG
            .Text = "HiTag bei JPEG-Bilder direkt im Originalbild speichern"
        End With
        With inpchkAllowSubFolder
            .Checked = My.Settings.AllowZenviTiaSubFolder
            .Text = "ZenviTia darf einen Unterordner .\ZenviTia im jeweiligen Bilderverzeichnis anlegen"
        End With
    End Sub

    Private Sub ZenviTiaSetting_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' This is the only place the settings are saved.
        My.Settings.Save()
    End Sub

    Private Sub inpchkDirectStorInJGP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles inpchkDirectStorInJGP.CheckedChanged
        My.Settings.StoreToOriginalJPG = inpchkDirectStorInJGP.Checked
    End Sub

    Private Sub inpchkAllowSubFolder_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles inpchkAllowSubFolder.CheckedChanged
        My.Settings.AllowZenviTiaSubFolder = inpchkAllowSubFolder.Checked
    End Sub

    Private Sub inpbutClose_Click(sender As System.Object, e As System.EventArgs) Handles inpbutClose.Click
        ' Hiding does not raise Closing, so changes stay unsaved in memory until the form actually
        ' closes.
        Me.Hide()
    End Sub
End Class
