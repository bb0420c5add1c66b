' Shows an editable form for a label's name, description and remark, and writes user edits
' straight back into that label. Both constructors build and size the controls, then NewItem
' stores the label and fills the text boxes through RefreshControls. Each input's change event
' reaches UserChangedValue, which copies the new text into the matching field and then reloads all
' the boxes. The InternalCall flag marks those reloads, so the change events they raise are
' ignored.
Imports Elribex.Foundation.Basics
Imports C1.Win.C1InputPanel
Imports C1.Win.C1SplitContainer

Namespace Editors
Partial Public Class NamingEditor
    Inherits ccEditorBase

    Private Const InputLabelWidth As Integer = 100
    Private Const InputTextBoxWidth As Integer = 300
    Private Const InputTextBoxHeight As Integer = 300
    Private Const InputTextBoxMaxLength As Integer = 1000

    ''' <summary>
    ''' The label being edited, set only through NewItem and never Nothing after construction.
    ''' </summary>
    Private WithEvents _Item As ILabel = Nothing

    Sub New()

        InitializeComponent()
        InitializeControl()

        Me.Updatable = True
        ' Only the parameterless constructor makes the form top-level.
        Me.TopLevel = True

        NewItem(Nothing)

    End Sub

    Sub New(Item As ILabel)

        InitializeComponent()
        InitializeControl()

        Me.Updatable = True

        NewItem(Item)

    End Sub

    ''' <summary>
    ''' Passing Nothing gives a fresh empty Naming, so the form can open without a label to edit.
    ''' </summary>
    Private Sub NewItem(Item As ILabel)

        If Item Is Nothing Then
            _Item = New Naming
        Else
            _Item = Item
        End If

        RefreshControls()

    End Sub

    Protected Overrides Sub RefreshControls()

        ' Setting Text below raises the boxes' change events. With the flag on, UserChangedValue
        ' returns at once instead of writing the text back and calling this method again.
        InternalCall = True
        MyBase.RefreshControls()

        With _Item
            itbName.Text = .Name
            itbBeschreibung.Text = .Description
            itbBemerkung.Text = .Remark
        End With

        InternalCall = False
        RefreshStatus()

    End Sub

    Protected Overrides Sub RefreshStatus()

        MyBase.RefreshStatus()

    End Sub

    Protected Shadows Sub InitializeControl()

        Me.Size = New Size(400, 800)

        With Me.conMain
            .Dock = DockStyle.Fill
        End With

        With Me.panContent
            .Dock = PanelDockStyle.Fill
            .Text = ""
        End With

        ' Only the content panel stays visible; the navigation and property panels are hidden.
        With Me.panNavigation
            .Dock = PanelDockStyle.Fill
            .Text = ""
            .Visible = False
        End With

        With Me.panProperties
            .Dock = PanelDockStyle.Fill
            .Text = ""
            .Visible = False
        End With

        With Me.inppanNaming
            .Dock = DockStyle.Fill
        End With

        ' Labels get a fixed width of 100 so the boxes line up. The description and remark boxes
        ' become multiline fields 300 high, capped at 1000 characters, while the name box keeps
        ' its default single-line height.
        For Each inpcomp As InputComponent In Me.inppanNaming.Items
            If TypeOf inpcomp Is InputLabel Then
                With CType(inpcomp, C1.Win.C1InputPanel.InputLabel)
                    .Width = InputLabelWidth
                End With
            End If

            If TypeOf inpcomp Is InputTextBox Then
                With CType(inpcomp, C1.Win.C1InputPanel.InputTextBox)
                    .Width = InputTextBoxWidth
                    If inpcomp Is Me.itbBeschreibung Then
                        .Height = InputTextBoxHeight
                        .MaxLength = InputTextBoxMaxLength
                        .Multiline = True
                    ElseIf inpcomp Is Me.itbBemerkung Then
                        .Height = InputTextBoxHeight
                        .MaxLength = InputTextBoxMaxLength
                        .Multiline = True
                    Else
                    End If
                End With
            End If

        Next

        ' Handlers are attached here, after sizing, to every component in the naming panel.
        AssignChangeHandlerToInputComponents()

    End Sub

    Private Sub AssignChangeHandlerToInputComponents()

        For Each inpcomp As InputComponent In Me.inppanNaming.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(inpcomp, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next

    End Sub

    Private Sub UserChangedValue(sender As Object, e As EventArgs)

        If InternalCall Then Return

        Dim si As SenderInfo = InputPanelTools.GetInfoFromSender(sender)

        If si IsNot Nothing Then
            With si
                ' Controls are matched by their name as text, so renaming a text box means
                ' changing its case here, or its edits are dropped.
                Select Case .ControlName
                    Case "itbName"
                        Me._Item.Name = .sValue
                    Case "itbBeschreibung"
                        Me._Item.Description = .sValue
                    Case "itbBemerkung"
                        Me._Item.Remark = .sValue
                    Case Else
                End Select
            End With
        Else
            Return
        End If

        ' Reloads all three boxes from the label under InternalCall, so the form shows what the
        ' label now holds.
        RefreshControls()

    End Sub

End Class
End Namespace
