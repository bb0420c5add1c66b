''' <summary>
''' Shows a text in a window with a title as its caption. The constructor and both property setters
''' store their value and then call RefreshControls, which copies Title into the caption and Info
''' into the label.
''' </summary>
Public Class InfoForm

    Sub New(Optional Text As String = "Keine Information verfügbar", Optional Title As String = "Information")
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Title = Title
        _Info = Text
        Call RefreshControls()

    End Sub
    Private _Title As String = ""
    Private _Info As String = ""

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
            Me.RefreshControls()
        End Set
    End Property
    Public Property Info() As String
        Get
            Return _Info
        End Get
        Set(ByVal value As String)
            _Info = value
            Call Me.RefreshControls()
        End Set
    End Property

    Private Sub RefreshControls()
        MyBase.RefreshControls()
        Me.Text = Title
        Me.suplblInfo.Text = Info
    End Sub

    Private Sub butClose_Click(sender As Object, e As EventArgs) Handles butClose.Click
        ' Hides rather than closes, so the same instance can take a new Title or Info and be shown
        ' again.
        Me.Hide()

    End Sub
End Class
