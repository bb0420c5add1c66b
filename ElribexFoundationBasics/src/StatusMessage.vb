''' <summary>
''' StatusMessage holds one status entry (message, description, icon, progress bar, cursor and
''' keep-alive time) under its own Guid, and reports changes through the Shared
''' MessageAddedOrChanged event. Because the event is Shared, a subscriber receives changes from
''' every instance and must read Action to learn what happened. Most setters record a
''' StatusMessageAction and raise the event, which then resets Action to none. The parameterless
''' constructor builds an invalid dummy whose Message, Description, Icon and progress setters do
''' nothing, and Invalidate moves a live message into that same state.
''' </summary>
Public Class StatusMessage



#Region "Properties"

    Private _ID As New Guid
    Private _Procedure As String = ""
    Private _Description As String = ""
    Private _Message As String = ""
    Private _ProgressVisible As Boolean = False
    ''' <summary>
    ''' Only the third constructor replaces this default bar; the progress setters use it only while
    ''' it reports Valid.
    ''' </summary>
    Private Progress As New StatusMessageProgressbar(0, 0, 100)
    Private _Icon As StatusMessageIcon = StatusMessageIcon.none
    Private _InValid As Boolean = False
    Private _Action As StatusMessageAction
    Private _Cursor As StatusMessageCursor = StatusMessageCursor.NotSet
    ''' <summary>
    ''' Zero by default; the setter below ignores values of zero or less, so once a positive time is
    ''' set it cannot be set back to zero.
    ''' </summary>
    Private _KeepMessageAliveTime As Integer = 0
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Datensollte als "Dummy" bei der Initialisierung und zum Löschen von Status-Nachrichten übergeben werden, damit der Anwendungscode einheitlich wird !!
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' Init assigns the Guid and NewMessage, but the dummy then overwrites the action with
        ' none. _Message is written directly rather than through the property, so no event is
        ' raised for the dummy.
        Init()

        _InValid = True
        _Message = "Dummy Instanz"

    
        _Action = StatusMessageAction.none

    End Sub


    ''' <summary>
    ''' Eine gültige Statusnachricht erzeugen
    ''' </summary>
    ''' <param name="Message"></param>
    ''' <param name="KeepMessageAliveTime"></param>
    ''' <param name="Icon"></param>
    ''' <remarks></remarks>
    Sub New(ByVal Message As String, Optional ByVal Icon As StatusMessageIcon = StatusMessageIcon.none, Optional ByVal KeepMessageAliveTime As Integer = 0)

        Init()
        _Icon = Icon
        _KeepMessageAliveTime = KeepMessageAliveTime
        ' Message is assigned through the property last, so handlers see the icon and time already
        ' set. If Message is empty, the setter finds no change and returns, so no event fires and
        ' Action stays NewMessage.
        Me.Message = Message

    End Sub

    ''' <summary>
    ''' Eine gültige Statusnachricht erzeugen
    ''' </summary>
    ''' <param name="Message"></param>
    ''' <param name="Description"></param>
    ''' <param name="KeepMessageAliveTime"></param>
    ''' <param name="Icon"></param>
    ''' <remarks></remarks>
    Sub New(ByVal Message As String, ByVal Description As String, Optional ByVal Icon As StatusMessageIcon = StatusMessageIcon.none, Optional ByVal KeepMessageAliveTime As Integer = 0)

        Init()
        _Icon = Icon
        _KeepMessageAliveTime = KeepMessageAliveTime
        _Description = Description
        Me.Message = Message

    End Sub

    ''' <summary>
    ''' Eine gültige Statusnachricht erzeugen
    ''' </summary>
    ''' <param name="Message"></param>
    ''' <param name="Description"></param>
    ''' <param name="ProgressBar"></param>
    ''' <param name="ShowProgressbar"></param>
    ''' <param name="Icon"></param>
    ''' <remarks></remarks>
    Sub New(ByVal Message As String, ByVal Description As String, ByVal ProgressBar As StatusMessageProgressbar, Optional ByVal ShowProgressbar As Boolean = False, Optional ByVal Icon As StatusMessageIcon = StatusMessageIcon.none)

        Init()
        _Icon = Icon
        _Description = Description
        Progress = ProgressBar

        ' If the bar is not Valid, visibility stays False whatever ShowProgressbar says.
        If Progress.Valid Then _ProgressVisible = ShowProgressbar

        Me.Message = Message

    End Sub

    ''' <summary>
    ''' Wird durch den Konstruktor aufgerufen um die Instanz auf einen Minimalstandand zu initialisieren!
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init()
        _ID = Guid.NewGuid
        ' This NewMessage flag survives into the first event because the Message setter combines
        ' MessageChanged onto it with Or.
        _Action = StatusMessageAction.NewMessage
    End Sub

#End Region

#Region "Public Properties"

    Public Property Cursor() As StatusMessageCursor
        Get
            Return _Cursor
        End Get
        Set(ByVal value As StatusMessageCursor)
            _Cursor = value
        End Set
    End Property

    Public ReadOnly Property Progressbar() As StatusMessageProgressbar
        Get
            Return Progress
        End Get
    End Property


    Public Property Icon() As StatusMessageIcon
        Get
            Return _Icon
        End Get

        Set(ByVal value As StatusMessageIcon)
            ' The value is not compared, and Action is replaced rather than combined, so even an
            ' unchanged icon raises an event.
            If _InValid Then Exit Property
            _Icon = value
            _Action = StatusMessageAction.MessageChanged
            FireEvent()
        End Set
    End Property

    Public Property ProgressVisible() As Boolean
        Get
            Return _ProgressVisible
        End Get
        Set(ByVal value As Boolean)

            If _InValid Then Exit Property

            If Progress Is Nothing OrElse Progress.Valid = False Then Exit Property

            ' Setting the same visibility again raises no event.
            If _ProgressVisible = value Then Exit Property

            _ProgressVisible = value
            _Action = _Action Or StatusMessageAction.ProgressBarChanged

            FireEvent()

        End Set
    End Property
    Public Property ProgressbarValue() As Integer
        Get
            Return Progress.Value
        End Get
        Set(ByVal value As Integer)

            If _InValid Then Exit Property

            If Progress Is Nothing OrElse Progress.Valid = False Then Exit Property

            ' Writing the current value again raises no event.
            If value = Progress.Value Then Exit Property

            Progress.Value = value
            _Action = _Action Or StatusMessageAction.ProgressBarChanged

            FireEvent()
        End Set
    End Property

    Public ReadOnly Property InValid() As Boolean
        Get
            Return _InValid
        End Get
    End Property

    Public ReadOnly Property ID() As Guid
        Get
            Return _ID
        End Get
    End Property

    Public Property KeepMessageAliveTime() As Integer
        Get
            Return _KeepMessageAliveTime
        End Get
        Set(ByVal value As Integer)
            If value <= 0 Then Exit Property
            _KeepMessageAliveTime = value
        End Set
    End Property

    Public Property Procedure() As String
        Get
            Return _Procedure
        End Get
        Set(ByVal value As String)

            ' There is no _InValid check here, so a dummy or invalidated instance still raises
            ' MessageChanged when its procedure changes.
            If _Procedure = value Then Exit Property

            _Procedure = value
            _Action = StatusMessageAction.MessageChanged
            FireEvent()

        End Set
    End Property

    Public Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal value As String)

            If _InValid Then Exit Property

            If _Message = value Then Exit Property

            _Message = value
            ' Or keeps a pending NewMessage from Init, so the first event from a constructor
            ' carries both flags.
            _Action = _Action Or StatusMessageAction.MessageChanged

            FireEvent()

        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)

            If _InValid Then Exit Property

            If _Description = value Then Exit Property

            _Description = value
            _Action = _Action Or StatusMessageAction.MessageChanged

            FireEvent()

        End Set
    End Property

    Public ReadOnly Property Action() As StatusMessageAction
        Get
            Return _Action
        End Get
    End Property

#End Region

#Region "Public Methods"
    Public Sub Invalidate()  'Status = Nothing, Grund = ungültig
        ' The flag is not checked first, so calling Invalidate again raises another Removed event.
        _InValid = True
        _Action = StatusMessageAction.Removed
        FireEvent()
    End Sub
#End Region

#Region "Events"
    Private Sub FireEvent()
        ' Handlers run before the reset on the next line, so Action only holds the change while a
        ' handler is running and reads none afterwards.
        RaiseEvent MessageAddedOrChanged(Me)
        _Action = StatusMessageAction.none
    End Sub

    Public Shared Event MessageAddedOrChanged(ByVal StatusMessage As StatusMessage)
#End Region

End Class
