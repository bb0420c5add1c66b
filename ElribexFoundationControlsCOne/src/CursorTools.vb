Imports C1.Win.Ribbon

''' <summary>Klasse mit Hilfsfunktionen um Controls herauszusuchen.
''' </summary>
Public MustInherit Class CursorTools

    ''' <summary>Sucht aus allen in einer Ribbonform vorhandenen Controls des Control heraus, das den Focus hat (oder innerhalb einer Existierenden Hierarchie eines Container den Focus hat).
    ''' Die Focus kann sich durch Darüberfahren mit der Maus ohne anklicken ergeben.
    ''' </summary>
    ''' <param name="Ribbonform">Form mit Ribbontoolbar</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <returns>Control, welches den Focus hat oder Nothing</returns>
    Public Shared Function GetControlwithFocusOfRibbonForm(Ribbonform As ccBaseRibbonForm, Position As Point)
        Dim strCursorPosition As String = GetRibbonItemNameUnderCursorPosition(Ribbonform.Ribbon, Position)
        ' Only direct children of the form are scanned, and the first one containing the focus
        ' wins. Containers are searched further through GetControlwithFocus. Without an As clause
        ' the result is Object, so it can be a Control, an input item or Nothing.
        For Each cCon As System.Windows.Forms.Control In Ribbonform.Controls
            If cCon.ContainsFocus Then
                If cCon.HasChildren Then
                    Return GetControlwithFocus(cCon)
                Else : Return cCon
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>Sucht aus allen in einer Control vorhandenen Controls das heraus, das oder in dem der Focus ist. (oder innerhalb einer Existierenden Hierarchie eines Container den Focus hat).
    ''' </summary>
    ''' <param name="Control">Container</param>
    ''' <returns>Control, welches den Focus hat oder Nothing</returns>
    Public Shared Function GetControlwithFocus(Control As System.Windows.Forms.Control)
        ' ContainsFocus is also true when any descendant has the focus, so a match here only
        ' narrows the branch. The returned value may be a Control or an InputComponent.
        For Each cCon As System.Windows.Forms.Control In Control.Controls
            If cCon.ContainsFocus Then
                ' Input panel items are not child controls, so the focus is checked on the items.
                ' If none reports focus, the loop goes on to the next sibling instead of returning
                ' the panel.
                If TypeOf cCon Is C1.Win.C1InputPanel.C1InputPanel Then
                    Dim cInputPanel = CType(cCon, C1.Win.C1InputPanel.C1InputPanel)
                    For Each cInputComponent As C1.Win.C1InputPanel.InputComponent In cInputPanel.Items
                        If cInputComponent.Focused Then Return cInputComponent
                    Next
                ElseIf TypeOf cCon Is C1Ribbon Then
                    Dim cRibbon = CType(cCon, C1Ribbon)
                    If cRibbon.ContainsFocus Then
                        Dim ele As C1.Framework.Element = cRibbon.FocusedElement

                    End If
                    For Each cRibbonCommand As System.Windows.Forms.Control In cRibbon.Controls
                        If cRibbonCommand.ContainsFocus Then
                            Return cRibbonCommand
                        End If
                    Next
                Else
                    ' A container that holds the focus itself, with no child containing it, gets
                    ' Nothing back from the recursion.
                    If cCon.HasChildren Then
                        Return GetControlwithFocus(cCon)
                    Else : Return cCon
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>Sucht aus allen in einer Ribbonform vorhandenen Controls das heraus, über dem eine Maus steht.
    ''' </summary>
    ''' <param name="Ribbonform">Form mit Ribbontoolbar</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <param name="ItemUnderCursor">Variable, die nach dem Aufruf der Funktion das Control enthält, welches sich unter der Maus befindet.</param>
    ''' <returns>Namen des Controls direkt unter der Maus oder "kein Control"/Controlumfassenden realen Control (C1Ribbon)*</returns>
    Public Shared Function GetNameOfControlAtPosition(Ribbonform As ccBaseRibbonForm, Position As Point, Optional ByRef ItemUnderCursor As Object = Nothing) As String
        ' Returned unchanged when the form has no children or no visible child lies at the point.
        Dim strName As String = "kein Control"
        If Ribbonform.HasChildren Then
            ' Position is in screen coordinates. Only the direct child of the form is found here,
            ' and deeper lookup is left to the helpers.
            Dim ctliUnderCursor As Control = Ribbonform.GetChildAtPoint(Ribbonform.PointToClient(Position), GetChildAtPointSkip.Invisible)    ' InvisibleControls überlesen
            If ctliUnderCursor IsNot Nothing Then
                If TypeOf ctliUnderCursor Is C1.Win.Ribbon.C1Ribbon Then
                    strName = GetRibbonItemNameUnderCursorPosition(CType(ctliUnderCursor, C1.Win.Ribbon.C1Ribbon), Position, ItemUnderCursor)
                Else
                    strName = GetControlNameUnderCursorPosition(ctliUnderCursor, Position, ItemUnderCursor)
                End If
            End If
        End If
        Return strName

    End Function
    ''' <summary>Sucht aus allen in einem Inputpanel heraus, über dem eine Maus steht.
    ''' </summary>
    ''' <param name="InputPanel">Inputpanel</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <param name="ItemUnderCursor">Variable, die nach dem Aufruf der Funktion das Control enthält, welches sich unter der Maus befindet.</param>
    ''' <returns>Namen des Controls direkt unter der Maus</returns>
    Public Shared Function GetInputComponentNameUnderCursorPosition(InputPanel As C1.Win.C1InputPanel.C1InputPanel, Position As Point,
                                                                             Optional ByRef ItemUnderCursor As Object = Nothing) As String

        ' Position must already be in the panel's client coordinates, unlike the ribbon and
        ' control variants, which convert screen coordinates themselves.
        Dim strName As String = ""
        Dim cc As ComponentModel.Component = InputPanel.GetItemAt(Position)
        Dim ii As C1.Win.C1InputPanel.InputComponent = CType(cc, C1.Win.C1InputPanel.InputComponent)
        ' No item at the point: the panel itself is reported, so the name is never empty.
        If ii Is Nothing Then
            strName = InputPanel.Name
            ItemUnderCursor = InputPanel
        Else
            strName = ii.Name
            ItemUnderCursor = ii
        End If

        Return strName
    End Function
    ''' <summary>Sucht aus allen in einer Ribbon heraus, über dem eine Maus steht.
    ''' </summary>
    ''' <param name="Ribbon">Ribbon</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <param name="ItemUnderCursor">Variable, die nach dem Aufruf der Funktion das Control enthält, welches sich unter der Maus befindet.</param>
    ''' <returns>Namen des Controls direkt unter der Maus</returns>
    Public Shared Function GetRibbonItemNameUnderCursorPosition(Ribbon As C1.Win.Ribbon.C1Ribbon, Position As Point,
                                          Optional ByRef ItemUnderCursor As Object = Nothing) As String
        Dim strName As String = ""
        With Ribbon
            ' Position is converted here, so callers pass screen coordinates.
            Dim cc As ComponentModel.Component = .GetItemAt(.PointToClient(Position))
            ' Checked from the most specific element outward: item, then group, then tab. If none
            ' matches, the result is "" and ItemUnderCursor keeps the value passed in.
            Dim ii As C1.Win.Ribbon.RibbonItem = TryCast(cc, C1.Win.Ribbon.RibbonItem)
            If ii IsNot Nothing Then
                ItemUnderCursor = ii
                strName = ii.Name
            Else
                Dim ig As C1.Win.Ribbon.RibbonGroup = TryCast(cc, C1.Win.Ribbon.RibbonGroup)
                If ig IsNot Nothing Then
                    ItemUnderCursor = ig
                    strName = ig.Name
                Else
                    Dim it As C1.Win.Ribbon.RibbonTab = TryCast(cc, C1.Win.Ribbon.RibbonTab)
                    If it IsNot Nothing Then
                        ItemUnderCursor = it
                        strName = it.Name
                    End If
                End If
            End If
        End With
        Return strName
    End Function
    ''' <summary>Sucht aus allen in einer Form vorhandenen Controls das Control heraus, über dem die Maus steht (oder innerhalb einer Existierenden Hierarchie eines Container die Maus steht).
    ''' </summary>
    ''' <param name="Parent">Container</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <param name="ItemUnderCursor">Variable, die nach dem Aufruf der Funktion das Control enthält, welches sich unter der Maus befindet.</param>
    ''' <returns>Namen des Controls direkt unter der Maus</returns>
    Public Shared Function GetControlNameUnderCursorPosition(Parent As System.Windows.Forms.Control, Position As Point,
                                               Optional ByRef ItemUnderCursor As Object = Nothing) As String
        Dim controlUnderCursor As System.Windows.Forms.Control

        Dim strName As String = ""
        ' The result is never Nothing. At the least it is Parent itself.
        controlUnderCursor = GetControlUnderCursorPosition(Parent, Position)
        ' When the deepest control is hosted inside an input panel, the panel is asked for its
        ' item at that point. The item name is reported, not the hosted control's.
        If TypeOf controlUnderCursor.Parent Is C1.Win.C1InputPanel.C1InputPanel Then
            strName = GetInputComponentNameUnderCursorPosition(CType(controlUnderCursor.Parent, C1.Win.C1InputPanel.C1InputPanel), CType(controlUnderCursor.Parent, C1.Win.C1InputPanel.C1InputPanel).PointToClient(Position), ItemUnderCursor)
        ElseIf TypeOf controlUnderCursor Is C1.Win.C1InputPanel.C1InputPanel Then
            With CType(controlUnderCursor, C1.Win.C1InputPanel.C1InputPanel)
                strName = GetInputComponentNameUnderCursorPosition(CType(controlUnderCursor, C1.Win.C1InputPanel.C1InputPanel),
                                                  CType(controlUnderCursor, C1.Win.C1InputPanel.C1InputPanel).PointToClient(Position), ItemUnderCursor)
            End With
        Else
            strName = controlUnderCursor.Name
            ItemUnderCursor = controlUnderCursor
        End If
        Return strName


    End Function
    ''' <summary>Sucht aus allen in einer Form vorhandenen Controls das Control heraus, über dem die Maus steht (oder innerhalb einer Existierenden Hierarchie eines Container die Maus steht).
    ''' </summary>
    ''' <param name="Parent">Container</param>
    ''' <param name="Position">Position in der Form oder dem Steuerelementcontainer</param>
    ''' <param name="ItemUnderCursor">Variable, die nach dem Aufruf der Funktion das Control enthält, welches sich unter der Maus befindet.</param>
    ''' <returns>Control unter der Maus</returns>
    Public Shared Function GetControlUnderCursorPosition(Parent As System.Windows.Forms.Control, Position As Point,
                                               Optional ByRef ItemUnderCursor As Object = Nothing) As System.Windows.Forms.Control
        ' Position stays in screen coordinates through the recursion, and each level converts it
        ' to its own client space.
        Dim controlUnderCursor As System.Windows.Forms.Control = Parent
        If Parent.HasChildren Then
            Dim ctlPosition = Parent.PointToClient(Position)
            Dim ctlUnderCursor As Control = Parent.GetChildAtPoint(ctlPosition, GetChildAtPointSkip.Invisible)    ' InvisibleControls überlesen
            If ctlUnderCursor IsNot Nothing Then
                If ctlUnderCursor.HasChildren Then  ' Dann kann man noch genauer werden
                    ' ItemUnderCursor is not passed down, because it is set from the final result
                    ' at the end.
                    controlUnderCursor = GetControlUnderCursorPosition(ctlUnderCursor, Position)
                Else
                    controlUnderCursor = ctlUnderCursor
                    ItemUnderCursor = controlUnderCursor
                End If
            Else
                ' No visible child at the point: the container itself is the answer.
                controlUnderCursor = Parent
            End If
        Else
            controlUnderCursor = Parent
        End If
        ' Overwritten in every branch, so it always equals the returned control.
        ItemUnderCursor = controlUnderCursor

        Return controlUnderCursor
    End Function

End Class
