' Borderless, always-on-top splash form that shows a bitmap as its background and closes itself
' after a timer interval. The application-based constructor can embed the form in a parent window
' and shows it at once. The bitmap constructor only configures the form and leaves showing it to
' the caller.
Option Strict On

Imports Elribex.Foundation.Supplies

Public Class StartForm
    Inherits ccBaseRibbonForm

    Public Sub New(ByVal program As Startup.Application, ByVal Optional ParentWindow As Form = Nothing)

        InitializeComponent()

        If ParentWindow IsNot Nothing Then
            ' TopLevel must be False before another form can become Parent, because Windows Forms
            ' rejects a top-level control as a child.
            Me.TopLevel = False
            Me.Parent = ParentWindow
        End If

        Me.StartPosition = FormStartPosition.CenterParent
        Me.Show()

        ' program must not be Nothing. Its VisibilityTimePeriod becomes the timer interval in
        ' milliseconds.
        DefineStartForm(program.IntroBMP, program.VisibilityTimePeriod, True)

    End Sub

    ''' <summary>
    ''' The default of 1000 ms closes the form about one second after construction, since the timer
    ''' starts here and not when the form is shown.
    ''' </summary>
    Public Sub New(ByVal bm As Bitmap, ByVal Optional VisibleInterval As Integer = 1000, ByVal Optional CenterParent As Boolean = False)

        InitializeComponent()

        DefineStartForm(bm, VisibleInterval, CenterParent)

    End Sub

    Private Sub TimerOnTick(ByVal obj As Object, ByVal ea As EventArgs)

        ' Stopping the timer and removing the handler make the tick act only once. Close then ends
        ' the splash.
        Dim theTimer As Timer = CType(obj, Timer)
        theTimer.Stop()
        RemoveHandler theTimer.Tick, AddressOf TimerOnTick

        Close()
    End Sub

    Private Sub DefineStartForm(ByVal bm As Bitmap, ByVal VisibleInterval As Integer, ByVal CenterParent As Boolean)

        Dim TheTimer As Timer

        ' Setting up the Form
        ' No borders etc.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        ' Fixed size
        Me.Size = New System.Drawing.Size(455, 285)
        ' Not in the Taskbar
        Me.ShowInTaskbar = False
        If CenterParent Then
            Me.StartPosition = FormStartPosition.CenterParent
        End If


        'Bild festlegen.
        Me.BackgroundImage = bm
        Me.TopMost = True

        ' Giving it a Timer
        TheTimer = New Timer()
        ' A Windows Forms timer rejects an interval of zero or less, so VisibleInterval must be
        ' positive.
        TheTimer.Interval = VisibleInterval
        AddHandler TheTimer.Tick, AddressOf TimerOnTick
        TheTimer.Enabled = True

    End Sub

End Class
