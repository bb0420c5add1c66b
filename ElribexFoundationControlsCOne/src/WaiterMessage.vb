' A wait dialog that shows a message between InitWaiting and StopWaiting. When DisableForms is
' set, it disables every other open form and remembers each form's previous Enabled state in
' MemEnabled so it can be restored. A one-second timer calls Application.DoEvents, so the dialog
' keeps repainting while the calling code blocks the UI thread. MemEnabled being non-Nothing marks
' an active wait.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Controls.Bitmaps

Public Class WaiterMessage

    Private MainForm As Form = Nothing
    Private MemEnabled As Dictionary(Of Form, Boolean) = Nothing

    Private _Message As String = "Bitte haben Sie Geduld"
    Private _DisableForms As Boolean = True

    Public Sub New(Optional ByVal Message As String = "", Optional ByVal DisableForms As Boolean = True)

        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        ' The optional default of "" replaces the field initializer, so a dialog created without
        ' arguments shows an empty message.
        _Message = Message
        _DisableForms = DisableForms

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Timer1.Enabled = True
        Timer1.Interval = 1000

        Visible = False


        PictureBox1.BackgroundImage = BitmapDefinition.DefinitionToBMP(Elribex.Resources.External.SYVORAIcons.dia_mon_CoffeeCup, -1, 0, 0, Nothing)

    End Sub

    Private Sub WaiterMessage_Load(sender As Object, e As EventArgs) Handles Me.Load

        Text = My.Application.Info.AssemblyName

        StartPosition = FormStartPosition.CenterScreen

    End Sub


    Public Sub InitWaiting()

        MemEnabled = New Dictionary(Of Form, Boolean)

        Text = My.Application.Info.AssemblyName

        If _DisableForms Then
            ' The prior state is stored, so a form that was already disabled stays disabled after
            ' StopWaiting.
            For Each FRM As Form In Application.OpenForms
                If FRM IsNot Me Then
                    MemEnabled.Add(FRM, FRM.Enabled)
                    FRM.Enabled = False
                End If
            Next
        End If

        ' Assigning through the property copies the text into the label.
        Message = _Message

        Visible = True

        RefreshControls()
    End Sub

    Public Sub RefreshView()
        RefreshControls()
    End Sub

    Private Sub RefreshControls()


        ' Processes pending window messages so the label and dialog paint. Input to the other
        ' forms is blocked only if they were disabled.
        Application.DoEvents()

    End Sub

    Public Function StopWaiting() As Boolean


        If _DisableForms Then
            For Each FRM As Form In Application.OpenForms
                ' Only forms recorded by InitWaiting and still open are restored. Forms opened
                ' during the wait are left as they are.
                If MemEnabled IsNot Nothing AndAlso MemEnabled.Keys.Contains(FRM) Then FRM.Enabled = MemEnabled(FRM)
            Next
        End If
        MemEnabled = Nothing

        Visible = False

        Application.DoEvents()

        Return True
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        RefreshControls()
    End Sub


    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)


            _Message = value
            lblMessage.Text = _Message

        End Set
    End Property

    Public Property DisableUserActions As Boolean
        Get
            Return _DisableForms
        End Get
        Set(value As Boolean)
            ' Changes are ignored while a wait is active, so StopWaiting restores exactly what
            ' InitWaiting disabled.
            If MemEnabled Is Nothing Then
                _DisableForms = value
            Else
                ' In diesem Fall keine Aktion
            End If
        End Set
    End Property


End Class
