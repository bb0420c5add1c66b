''' <summary>
''' All instance fields are NonSerialized, and formatters leave them at their defaults without
''' running New, so a deserialized object has SafeIndex 0, is unlocked, unchanged and valid, has all
''' base events disabled and no handlers.
''' </summary>
<System.Serializable>
Public MustInherit Class ccBaseClass
	Implements IBaseClass

#Region "Events"
	<NonSerialized>
	Public Event PropertyChangeRejected(ByVal sender As Object, ByVal Message As String) Implements IBaseClass.PropertyChangeRejected

	<NonSerialized>
	Public Event ContentChanged(ByVal Source As Object) Implements IBaseClass.ContentChanged

	<NonSerialized>
	Public Event ErrorThrown(ByVal ErrorNumber As Long, ByVal Message As String) Implements IBaseClass.ErrorThrown

	<NonSerialized>
	Public Event MessageThrown(ByVal MessageNumber As Long, ByVal Message As String) Implements IBaseClass.MessageThrown

	<NonSerialized>
	Public Event BeforePropertyChange(ByRef Cancel As Boolean) Implements IBaseClass.BeforePropertyChange
#End Region

	''' <summary>
	''' Instances are numbered 0, 1, 2 and so on in creation order across all derived types, as the
	''' counter is shared.
	''' </summary>
	Sub New()
		_SafeIndex = SafeIndexCounter
		SafeIndexCounter += 1
	End Sub

	<NonSerialized>
	Private Shared SafeIndexCounter As Long = 0

#Region "Meldungen"
	<NonSerialized>
	Private _SafeIndex As Long = 0

	<NonSerialized>
	Private _Locked As Boolean = False

	<NonSerialized>
	Private _Changed As Boolean = False

	<NonSerialized>
	Private _Invalid As Boolean = False

#End Region

#Region "Vorbereitung Gui-Anbindung"
	Public Shared ReadOnly Property Company As String
		Get
			Return "Elribex Consult GmbH"
		End Get
	End Property

	Public Shared ReadOnly Property CopyRight As String
		Get
			Return "Copyright © Elribex Consult" & Format(Now, "yyyy")
		End Get
	End Property

#End Region

	Public ReadOnly Property SafeIndex As Long Implements IBaseClass.SafeIndex
		Get
			Return _SafeIndex
		End Get
	End Property

	''' <summary>
	''' All base events start disabled; until enabled none is raised, and ChangesAllowed checks only
	''' Locked.
	''' </summary>
	<NonSerialized>
	Private _PropertyChangeRejectedEventEnabled As Boolean = False

	<NonSerialized>
	Private _ContentChangedEventEnabled As Boolean = False

	<NonSerialized>
	Private _ErrorThrownEventEnabled As Boolean = False

	<NonSerialized>
	Private _MessageThrownEventEnabled As Boolean = False

	<NonSerialized>
	Private _BeforePropertyChangeEventEnabled As Boolean = False

	Public Property ContentChangedEventEnabled As Boolean Implements IBaseClass.ContentChangedEventEnabled
		Get
			Return _ContentChangedEventEnabled
		End Get
		Set(value As Boolean)
			_ContentChangedEventEnabled = value
		End Set
	End Property

	Public Property PropertyChangeRejectedEventEnabled As Boolean Implements IBaseClass.PropertyChangeRejectedEventEnabled
		Get
			Return _PropertyChangeRejectedEventEnabled
		End Get
		Set(value As Boolean)
			_PropertyChangeRejectedEventEnabled = value
		End Set
	End Property

	Public Property ErrorThrownEventEnabled As Boolean Implements IBaseClass.ErrorThrownEventEnabled
		Get
			Return _ErrorThrownEventEnabled
		End Get
		Set(value As Boolean)
			_ErrorThrownEventEnabled = value
		End Set
	End Property

	Public Property MessageThrownEventEnabled As Boolean Implements IBaseClass.MessageThrownEventEnabled
		Get
			Return _MessageThrownEventEnabled
		End Get
		Set(value As Boolean)
			_MessageThrownEventEnabled = value
		End Set
	End Property

	Public Property BeforePropertyChangeEventEnabled As Boolean Implements IBaseClass.BeforePropertyChangeEventEnabled
		Get
			Return _BeforePropertyChangeEventEnabled
		End Get
		Set(value As Boolean)
			_BeforePropertyChangeEventEnabled = value
		End Set
	End Property

	Public Sub DisableAllBaseEvents() Implements IBaseClass.DisableAllBaseEvents
		_PropertyChangeRejectedEventEnabled = False
		_ContentChangedEventEnabled = False
		_ErrorThrownEventEnabled = False
		_MessageThrownEventEnabled = False
		_BeforePropertyChangeEventEnabled = False
	End Sub

	Public Sub EnableAllBaseEvents() Implements IBaseClass.EnableAllBaseEvents
		_PropertyChangeRejectedEventEnabled = True
		_ContentChangedEventEnabled = True
		_ErrorThrownEventEnabled = True
		_MessageThrownEventEnabled = True
		_BeforePropertyChangeEventEnabled = True
	End Sub

	''' <summary>
	''' Lock is for protecting object against changes
	''' Is set by owning class
	''' Gets checked by ChangesAllowed
	''' </summary>
	Public Property Locked As Boolean Implements IBaseClass.Locked
		Get
			Return _Locked
		End Get
		Set(value As Boolean)
			_Locked = value
		End Set
	End Property

	''' <summary>
	''' Flag is set automatically by ChangeCommitted()
	''' </summary>
	Public Property Changed As Boolean Implements IBaseClass.Changed
		Get
			Return _Changed
		End Get
		Set(value As Boolean)
			_Changed = value
		End Set
	End Property

	''' <summary>
	''' Invalid is for setting the existence judgement of the object in case a persistent source was not found
	''' </summary>
	Public Property Invalid As Boolean Implements IBaseClass.Invalid
		Get
			Return _Invalid
		End Get
		Set(value As Boolean)
			_Invalid = value
		End Set
	End Property

	''' <summary>
	''' ChangesAllowed is for prevention changes in case of lock or in case any other event handling process wants to reject changes.
	''' Should be put at the beginning of Property Set.
	''' </summary>
	Protected Overridable Function ChangesAllowed() As Boolean
		Dim Cancel As Boolean = False
		If _BeforePropertyChangeEventEnabled Then RaiseEvent BeforePropertyChange(Cancel)
		If Cancel Then
			ChangeRejected("Das Ändern wird durch einen anderen Prozess verhindert.")
			Return False
		Else
			If _Locked Then
				ChangeRejected("Die Werte sind schreibgeschützt")
				Return False
			Else
				Return True
			End If
		End If
	End Function

	''' <summary>
	''' Use to throw a rejection event.
	''' </summary>
	Protected Overridable Sub ChangeRejected(Optional ByVal Message As String = "", Optional StandardRejectionMessage As Integer = 0)
		Dim Msg As String = Message
		If Msg = "" Then
			Select Case StandardRejectionMessage
				Case 0
					'nix tun
				Case 1
					Msg = "Wert liegt außerhalb vorgegebener Grenzen"
			End Select
		End If
		If _PropertyChangeRejectedEventEnabled Then RaiseEvent PropertyChangeRejected(Me, Msg)
	End Sub

	''' <summary>
	''' Must be called by Inherited Class after every SUCCESSFUL change of a Property. As the name tells, it comitts the change
	''' </summary>
	Protected Overridable Sub ChangeCommitted()
		_Changed = True
		If _ContentChangedEventEnabled Then RaiseEvent ContentChanged(Me)
	End Sub

	''' <summary>
	''' The object can raise an error. However, this can only have an effect if the object is referenced by a WithEvents Statement.
	''' </summary>
	Protected Sub ThrowError(Optional ByVal Message As String = "", Optional ByVal ErrorNumber As Long = -1)
		If _ErrorThrownEventEnabled Then
			If Message = "" Then
				Select Case ErrorNumber
					Case -1
						Message = "unbekannter Fehler"
					Case 0
						Message = "Fehler: kein Fehler"
					Case 2
						Message = "Weiß ich noch nicht"
				End Select
			End If
			RaiseEvent ErrorThrown(ErrorNumber, Message)
		End If
	End Sub

	''' <summary>
	''' The object can raise a message. However, this can only have an effect if the object is referenced by a WithEvents Statement.
	''' </summary>
	Protected Sub ThrowMessage(Optional ByVal Message As String = "", Optional ByVal ErrorNumber As Long = -1)
		If _MessageThrownEventEnabled Then
			If Message = "" Then
				Select Case ErrorNumber
					Case -1
						Message = "noch nicht formulierte Meldung"
					Case 0
						Message = "OK"
					Case 2
						Message = "Weiß ich noch nicht"
				End Select
			End If
			RaiseEvent MessageThrown(ErrorNumber, Message)
		End If
	End Sub

	''' <summary>
	''' Shallow copy: the replica has the same SafeIndex, flags and event handlers as the original
	''' and shares all reference-type fields.
	''' </summary>
	Public Function GetReplica() As Object Implements IBaseClass.GetReplica
		Return Me.MemberwiseClone
	End Function

End Class
