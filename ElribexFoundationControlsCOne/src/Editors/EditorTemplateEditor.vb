' Editor control for EditorTemplate objects that holds a list of templates and tracks one selected
' template together with its index. Both constructors build the panel layout, make the control
' updatable and seed the list: the parameterless one puts the default template at index 0, the
' other adds the passed item. RefreshControls sets InternalCall for the duration of its updates,
' and UserChangedValue only acts while InternalCall is false. Each accepted user change therefore
' leads back into RefreshControls and then RefreshStatus.
Namespace Editors
Partial Public Class EditorTemplateEditor
    Inherits ccEditorBase

    Const InputLabelWidth = 70
    Const InputNumericWidth = 100
    Const InputTextBoxWidth = 100

    ''' <summary>
    ''' The currently selected template; WithEvents lets this class handle its events. The
    ''' SelectedIndex and SelectedItem setters update it together with _SelectedIndex.
    ''' </summary>
    Private WithEvents _SelectedItem As EditorTemplate = Nothing
    ''' <summary>
    ''' -1 means that no item has been selected through the index yet.
    ''' </summary>
    Private _SelectedIndex As Integer = -1

    Private _ItemList As New EditorTemplateCollection


    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        InitializeControl()
        Updatable = True

        ' Stores the default template at index 0 through the default Item property before
        ' selecting it.
        Me(0) = EditorTemplate.DefaultEditorTemplate
        SelectItem(0)
    End Sub

    Sub New(Item As EditorTemplate)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        InitializeControl()
        Updatable = True

        ' A Nothing item leaves the list empty, so SelectedItem stays Nothing and SelectedIndex
        ' stays -1.
        If Item IsNot Nothing Then
            _ItemList.Add(Item)
            SelectedItem = Item
        End If

    End Sub

    Sub SelectItem(Index As Integer)
        If _ItemList.Item(Index) IsNot Nothing Then _SelectedItem = _ItemList.Item(Index)
    End Sub

    Public Overloads Property SelectedIndex As Integer
        Get
            Return _SelectedIndex
        End Get
        Set(value As Integer)
            ' An index outside the list is ignored and the current selection is kept.
            If _ItemList.ContainsIndex(value) Then
                _SelectedIndex = value
                _SelectedItem = _ItemList.Items(value)
            End If
        End Set
    End Property

    Public Overloads Property SelectedItem As EditorTemplate
        Get
            Return _SelectedItem
        End Get
        Set(value As EditorTemplate)
            If _ItemList(value) Then
                _SelectedItem = value
                _SelectedIndex = _ItemList.GetIndex(SelectedItem)
            End If
        End Set
    End Property

    Default Public Overloads Property Item(Index As Integer) As EditorTemplate
        Get
            Return _ItemList.Item(Index)
        End Get
        Set(value As EditorTemplate)
            _ItemList.SetItem(Index, value)
        End Set
    End Property

    Protected Overrides Sub RefreshControls()

        ' Set while the controls are rewritten so that change handlers such as UserChangedValue
        ' skip the events this raises; it is cleared before RefreshStatus runs.
        Me.InternalCall = True

        MyBase.RefreshControls()

        ' Globale Ansicht
        With _ItemList

        End With

        ' Einzelansicht
        With _SelectedItem

            If _SelectedItem IsNot Nothing Then
            Else

            End If
        End With

        Me.InternalCall = False

        RefreshStatus()
    End Sub

    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()
    End Sub

    Protected Shadows Sub InitializeControl()
        Size = New Size(300, 600)

        ' Bedienelemente ausrichten
        With conMain
            .Dock = DockStyle.Fill
        End With

        With panContent
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
        End With

        With panNavigation
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
            ' The navigation and property panels start hidden, so only the content panel is shown
            ' at first.
            .Visible = False
        End With

        With panProperties
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
            .Visible = False
        End With

        AssignChangeHandlerToInputComponents()
    End Sub

    Private Sub AssignChangeHandlerToInputComponents()

    End Sub

    Private Sub UserChangedValue(sender As Object, e As EventArgs)
        If Me.InternalCall = False Then

            ' 1. Absender bestimmmen

            Dim oInputInfo = InputPanelTools.GetInfoFromSender(sender)

            If oInputInfo IsNot Nothing Then
                With oInputInfo

                    Select Case .ControlName
                        Case Else
                    End Select
                End With
            End If

            ' Each accepted user change re-renders the controls, and that refresh runs under
            ' InternalCall.
            RefreshControls()
        End If
    End Sub

End Class
End Namespace
