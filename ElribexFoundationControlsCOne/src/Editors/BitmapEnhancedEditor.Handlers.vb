' Event handlers for a bitmap editor form: each one reads a single input or ribbon control and
' writes the value into the shared Definition or into G, then calls RefreshControls. Most handlers
' return at once while InternalCall is set, so events raised in that state change nothing.
' Definition.Children is a dictionary keyed by consecutive integers from 0. The reorder, add and
' delete handlers rebuild it so key 0 stays in place and the keys stay consecutive, and they set
' SelectionGroupDirty and CurrentChild to the child's new key. Whole definitions move as XML text
' through the clipboard, plain files, zip archives and the resource dialog.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.Bitmaps
Imports C1.Win.C1InputPanel

Namespace Editors
Partial Public Class BitmapEnhancedEditor
  Inherits ccBaseRibbonForm

#Region " Theme Colors "

  Private Sub inpbutThemeColor_Click(sender As Object, e As EventArgs) Handles inpbutDark1.Click, _
                                                                               inpbutDark2.Click, _
                                                                               inpbutBright1.Click, _
                                                                               inpbutBright2.Click, _
                                                                               inpbutAccent1.Click, _
                                                                               inpbutAccent2.Click, _
                                                                               inpbutAccent3.Click, _
                                                                               inpbutAccent4.Click, _
                                                                               inpbutAccent5.Click, _
                                                                               inpbutAccent6.Click, _
                                                                               inpbutHyperlink.Click, _
                                                                               inpbutVisitedHyperlink.Click

    ' unschön,  aber erstmal egal !!!

    Dim MyButCtrl As C1.Win.C1InputPanel.InputButton = sender
    ' The dispatch is by control name, with no Case Else, so a renamed button silently edits
    ' nothing.
    Select Case MyButCtrl.Name
      Case "inpbutDark1" : EditThemeColor(ColorMeaning.Text_dark_1)
      Case "inpbutDark2" : EditThemeColor(ColorMeaning.Text_dark_2)
      Case "inpbutBright1" : EditThemeColor(ColorMeaning.Text_bright_1)
      Case "inpbutBright2" : EditThemeColor(ColorMeaning.Text_bright_2)
      Case "inpbutAccent1" : EditThemeColor(ColorMeaning.Accent_1)

      Case "inpbutAccent2" : EditThemeColor(ColorMeaning.Accent_2)
      Case "inpbutAccent3" : EditThemeColor(ColorMeaning.Accent_3)
      Case "inpbutAccent4" : EditThemeColor(ColorMeaning.Accent_4)
      Case "inpbutAccent5" : EditThemeColor(ColorMeaning.Accent_5)
      Case "inpbutAccent6" : EditThemeColor(ColorMeaning.Accent_6)
      Case "inpbutHyperlink" : EditThemeColor(ColorMeaning.Hyperlink)
      Case "inpbutVisitedHyperlink" : EditThemeColor(ColorMeaning.Visited_Hyperlink)
    End Select
  End Sub

  Private Sub EditThemeColor(ColorMeaning As ColorMeaning)
    ' The editor opens on the theme's current color for this meaning, read with the Normal
    ' transformation, so what is shown ignores any invert or alternate setting in force.
    Dim MyEditor As New KnownColorEditor(CType(0, KnownColor), "", False)
    MyEditor.Color = Definition.ColorTheme.GetThemeColor(ColorMeaning, ColorTheme.ColorThemeTransfomation.Normal)
    MyEditor.ShowDialog()
    ' The color is written back once ShowDialog returns; the dialog result is not checked.
    Definition.ColorTheme.ThemeColors(ColorMeaning) = MyEditor.Color
    RefreshControls()
  End Sub

  ''' <summary>
  ''' One handler serves both check boxes and recomputes the whole transformation from both states,
  ''' so the order of the clicks does not matter.
  ''' </summary>
  Private Sub inpchkAlternatePair_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkAlternatePair.CheckedChanged, inpchkInvertColors.CheckedChanged
    If InternalCall Then Exit Sub

    If inpchkInvertColors.Checked AndAlso inpchkAlternatePair.Checked Then
      ' The two values are combined with Or as flags; with both boxes checked, both inverted and
      ' alternate are set at once.
      Definition.ColorTransformation = ColorTheme.ColorThemeTransfomation.inverted Or ColorTheme.ColorThemeTransfomation.alternate
    ElseIf inpchkInvertColors.Checked Then
      Definition.ColorTransformation = ColorTheme.ColorThemeTransfomation.inverted
    ElseIf inpchkAlternatePair.Checked Then
      Definition.ColorTransformation = ColorTheme.ColorThemeTransfomation.alternate
    Else
      Definition.ColorTransformation = ColorTheme.ColorThemeTransfomation.Normal
    End If

    RefreshControls()
  End Sub

#End Region




  ''' <summary>
  ''' The first busy message covers the construction of FontSymbolSelector; the second covers the
  ''' time the user spends in the dialog.
  ''' </summary>
  Private Sub FontEditor_Click(sender As Object, e As EventArgs) Handles inpbutFontEditor.Click
    StatusManager.SetToBusy("Die Zeichensätze werden geladen", False)

    Dim MyEditor As New FontSymbolSelector
    StatusManager.SetToBusy("Zeichen auswählen", False)
    MyEditor.ShowDialog()
    ' Font name, code and style are copied unconditionally after the dialog closes, so all three
    ' always come from the same selection.
    G.CharacterFontname = MyEditor.SelectedFontname
    G.CharacterCode = MyEditor.SelectedCode
    G.CharacterFontStyle = MyEditor.SelectedFontStyle
    StatusManager.SetToReady()

    RefreshControls()
  End Sub

  Private Sub inpnumFormSize_ValueChanged(sender As Object, e As EventArgs) Handles inpnumFSize.ValueChanged
    If InternalCall Then Exit Sub
    ' The value is stored only when IsNumBoxValueValid accepts the sender; otherwise the previous
    ' scale stays in G.
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.FormScale = inpnumFSize.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpnumHeightFactor_ValueChanged(sender As Object, e As EventArgs) Handles inpnumHeightFactor.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.FormHeightFactor = inpnumHeightFactor.Value
      RefreshControls()
    End If
  End Sub

  ''' <summary>
  ''' A change in either box writes both shift values, and only when both boxes hold a value within
  ''' their own Minimum and Maximum.
  ''' </summary>
  Private Sub inpnumFShift_ValueChanged(sender As Object, e As EventArgs) Handles inpnumFShiftX.ValueChanged, inpnumFShiftY.ValueChanged
    If InternalCall Then Exit Sub
    If Not inpnumFShiftX.ValueIsNull AndAlso Not inpnumFShiftY.ValueIsNull Then
      If (inpnumFShiftY.Value >= inpnumFShiftY.Minimum AndAlso inpnumFShiftY.Value <= inpnumFShiftY.Maximum) Then
        If (inpnumFShiftX.Value >= inpnumFShiftX.Minimum AndAlso inpnumFShiftX.Value <= inpnumFShiftX.Maximum) Then
          ' The boxes hold hundredths, for example 25 in the X box becomes a FormShiftX of 0.25.
          G.FormShiftX = inpnumFShiftX.Value / 100
          G.FormShiftY = inpnumFShiftY.Value / 100
          RefreshControls()
        End If
      End If
    End If
  End Sub
  Private Sub inpbutResetFormShift_Click(sender As Object, e As EventArgs) Handles inpbutFResetShift.Click
    G.FormShiftX = 0
    G.FormShiftY = 0
    RefreshControls()
  End Sub

  Private Sub inpcmbBackColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbBackColor.ChangeCommitted
    If InternalCall Then Exit Sub
    ' The combo's SelectedIndex itself is stored as the color, so the item order in the combo
    ' decides the stored value; the same holds for the fill, outline and gradient combos.
    Definition.BackgroundColor = inpcmbBackColor.SelectedIndex
    RefreshControls()
  End Sub
  Private Sub inpcmbFillColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbFFillColor.ChangeCommitted
    If InternalCall Then Exit Sub
    G.FillColor = inpcmbFFillColor.SelectedIndex
    RefreshControls()
  End Sub
  Private Sub inpcmbOutlineColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbFOutlineColor.ChangeCommitted
    If InternalCall Then Exit Sub
    G.OutlineColor = inpcmbFOutlineColor.SelectedIndex
    RefreshControls()
  End Sub

  ''' <summary>
  ''' Resetting sets FormScale to 1 but does not touch the number box directly; it shows the new
  ''' value only through RefreshControls.
  ''' </summary>
  Private Sub inpbutFResetSize_Click(sender As Object, e As EventArgs) Handles inpbutFResetSize.Click
    If InternalCall Then Exit Sub
    G.FormScale = 1
    RefreshControls()
  End Sub
  Private Sub inpchkOutlineForm_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkOutlineForm.CheckedChanged
    If InternalCall Then Exit Sub
    G.FormOutline = inpchkOutlineForm.Checked
    RefreshControls()
  End Sub
  Private Sub inpchkFillForm_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkFillForm.CheckedChanged
    If InternalCall Then Exit Sub
    G.FormFill = inpchkFillForm.Checked
    RefreshControls()
  End Sub

  Private Sub inpnumLineThickness_ValueChanged(sender As Object, e As EventArgs) Handles inpnumLineThickness.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.OutlineLineWidth = inpnumLineThickness.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpnumCharacterCode_ValueChanged(sender As Object, e As EventArgs) Handles inpnumCharacterCode.ValueChanged
    If InternalCall Then Exit Sub
    If inpnumCharacterCode.ValueIsNull Then Exit Sub
    ' Val converts the box value to a number; negative codes are ignored.
    Dim MyCharCode As Integer = Val(inpnumCharacterCode.Value)
    If MyCharCode <= -1 Then Exit Sub
    ' The upper bound is exclusive: with a Maximum of 255, entering 254 is stored but 255 is
    ' ignored.
    If MyCharCode >= inpnumCharacterCode.Maximum Then Exit Sub
    G.CharacterCode = MyCharCode
    RefreshControls()
  End Sub

#Region " Background"

  Private Sub inpchkBackgroundTransparent_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkBackgroundTransparent.CheckedChanged
    If InternalCall Then Exit Sub
    Definition.BackgroundTransparent = inpchkBackgroundTransparent.Checked
    RefreshControls()
  End Sub

#End Region


#Region " Add / Delete Childs "

  ''' <summary>
  ''' AddNewForm returns the key of the new child, which then becomes the selected child.
  ''' </summary>
  Private Sub ribbutAddForm_Click(sender As Object, e As EventArgs) Handles ribbutAddForm.Click
    CurrentChild = Definition.AddNewForm
    ' The new child gets Definition as its Parent and a name before the selection group is
    ' rebuilt.
    Definition.Children(CurrentChild).Parent = Definition
    Definition.Children(CurrentChild).Name = Link(Definition.Children(CurrentChild).Form)

    SelectionGroupDirty = True
    NewChild = True
    RefreshControls()
  End Sub

  Private Sub ribbutAddCharacter_Click(sender As Object, e As EventArgs) Handles ribbutAddCharacter.Click
    CurrentChild = Definition.AddNewCharacter
    Definition.Children(CurrentChild).Parent = Definition

    ' A character child is named from its code, for example code 65 gives "Zeichen 65".
    Definition.Children(CurrentChild).Name = "Zeichen " + Definition.Children(CurrentChild).CharacterCode.ToString

    SelectionGroupDirty = True
    NewChild = True
    RefreshControls()
  End Sub

#End Region

#Region " Selection and Ordering "

  ''' <summary>
  ''' The button's Tag is read as a child key. Only a toggle that becomes pressed changes the
  ''' selection, so the release of the previously pressed toggle does nothing.
  ''' </summary>
  Private Sub ribtogSelection_Changed(sender As Object, e As EventArgs)
    If InternalCall Then Exit Sub
    Dim MyElem As C1.Win.Ribbon.RibbonToggleButton = sender
    If MyElem.Pressed Then
      CurrentChild = MyElem.Tag
      RefreshControls()
    End If
  End Sub

  Private Sub ribtogViewComposit_Click_1(sender As Object, e As EventArgs) Handles ribtogViewComposit.Click
    If InternalCall Then Exit Sub
    ShowComposit = ribtogViewComposit.Pressed
    RefreshControls()
  End Sub

  Private Sub ribbutOrderTop_Click(sender As Object, e As EventArgs) Handles ribbutOrderTop.Click
    MoveChildToTop()
  End Sub

  ''' <summary>
  ''' Rebuilds Children so the selected child gets the highest key and the others close up, with key
  ''' 0 unchanged. Example: keys 0 to 4 with CurrentChild 2 become 0, 1, 3, 4, 2 in old keys, and
  ''' CurrentChild becomes 4.
  ''' </summary>
  Private Sub MoveChildToTop()
    Dim MyDic As New Dictionary(Of Integer, BitmapChildDefinition)
    ' Key 0 is copied first and the loop starts at 1, so the child at key 0 never moves.
    MyDic.Add(0, Definition.Children(0))

    Dim SetCount As Integer = 0
    For p As Integer = 1 To Definition.Children.Count - 1
      If p = CurrentChild Then Continue For
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next
    ' The selected child is appended after the loop, at one past the last renumbered key.
    MyDic.Add(SetCount + 1, Definition.Children(CurrentChild))
    Definition.Children = MyDic

    CurrentChild = Definition.Children.Count - 1
    SelectionGroupDirty = True
    RefreshControls()
  End Sub

  ''' <summary>
  ''' The mirror of MoveChildToTop: the selected child is placed at key 1, directly after key 0.
  ''' Example: keys 0 to 4 with CurrentChild 3 become 0, 3, 1, 2, 4 in old keys, and CurrentChild
  ''' becomes 1.
  ''' </summary>
  Private Sub ribbutOrderBack_Click(sender As Object, e As EventArgs) Handles ribbutOrderBack.Click
    Dim MyDic As New Dictionary(Of Integer, BitmapChildDefinition)
    MyDic.Add(0, Definition.Children(0))

    Dim SetCount As Integer = 1
    MyDic.Add(1, Definition.Children(CurrentChild))
    For p As Integer = 1 To Definition.Children.Count - 1
      If p = CurrentChild Then Continue For
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next

    Definition.Children = MyDic

    CurrentChild = 1
    SelectionGroupDirty = True
    RefreshControls()
  End Sub

  ''' <summary>
  ''' Swaps the selected child with the one at the next higher key. Example: keys 0 to 4 with
  ''' CurrentChild 2 become 0, 1, 3, 2, 4 in old keys, and CurrentChild becomes 3. The code reads
  ''' key CurrentChild + 1, so a child must exist there.
  ''' </summary>
  Private Sub ribbutOrderOneUp_Click(sender As Object, e As EventArgs) Handles ribbutOrderOneUp.Click
    Dim MyDic As New Dictionary(Of Integer, BitmapChildDefinition)
    MyDic.Add(0, Definition.Children(0))
    Dim SetCount As Integer = 0
    Dim p As Integer
    For p = 1 To CurrentChild - 1
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next
    SetCount = SetCount + 1
    MyDic.Add(SetCount, Definition.Children(CurrentChild + 1))
    SetCount = SetCount + 1
    MyDic.Add(SetCount, Definition.Children(CurrentChild))

    ' Keys after the swapped pair are copied unchanged, starting at CurrentChild + 2.
    For p = CurrentChild + 2 To Definition.Children.Count - 1
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next

    Definition.Children = MyDic
    CurrentChild = CurrentChild + 1
    SelectionGroupDirty = True
    RefreshControls()
  End Sub

  ''' <summary>
  ''' Swaps the selected child with the one at the next lower key. Example: keys 0 to 4 with
  ''' CurrentChild 3 become 0, 1, 3, 2, 4 in old keys, and CurrentChild becomes 2.
  ''' </summary>
  Private Sub ribbutOrderOneDown_Click(sender As Object, e As EventArgs) Handles ribbutOrderOneDown.Click
    Dim MyDic As New Dictionary(Of Integer, BitmapChildDefinition)
    MyDic.Add(0, Definition.Children(0))
    Dim SetCount As Integer = 0
    Dim p As Integer
    ' The copy stops at CurrentChild - 2, because the key just below the selection is written
    ' after it.
    For p = 1 To CurrentChild - 2
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next
    SetCount = SetCount + 1
    MyDic.Add(SetCount, Definition.Children(CurrentChild))
    SetCount = SetCount + 1
    MyDic.Add(SetCount, Definition.Children(CurrentChild - 1))

    For p = CurrentChild + 1 To Definition.Children.Count - 1
      SetCount = SetCount + 1
      MyDic.Add(SetCount, Definition.Children(p))
    Next

    Definition.Children = MyDic
    CurrentChild = CurrentChild - 1
    SelectionGroupDirty = True
    RefreshControls()
  End Sub

#End Region


  ''' <summary>
  ''' Unlike the other opacity handlers, this one stores the value without the IsNumBoxValueValid
  ''' check.
  ''' </summary>
  Private Sub inpnumOpaqueBackColor_ValueChanged(sender As Object, e As EventArgs) Handles inpnumOpaqueBackColor.ValueChanged
    If InternalCall Then Exit Sub
    Definition.BackgroundColorOpaqueness = inpnumOpaqueBackColor.Value
    RefreshControls()
  End Sub
  Private Sub inpnumOpaqueFillColor_ValueChanged(sender As Object, e As EventArgs) Handles inpnumOpaqueFillColor.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.FillColorOpaqueness = inpnumOpaqueFillColor.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpnumOpaqueLineColor_ValueChanged(sender As Object, e As EventArgs) Handles inpnumOpaqueLineColor.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.LineColorOpaqueness = inpnumOpaqueLineColor.Value
      RefreshControls()
    End If
  End Sub

  ''' <summary>
  ''' The clicked control itself becomes CurrentIcon and is later used as the key into PicDic.
  ''' Clicks are ignored while PicDragMode is set, so ending a drag does not also change the
  ''' selection.
  ''' </summary>
  Private Sub IconSelection_Click(Sender As Object, e As EventArgs)
    If PicDragMode Then Exit Sub
    CurrentIcon = Sender
    RefreshControls()
  End Sub

  Private Sub ribbutExportXMLToClipboard_Click(sender As Object, e As EventArgs) Handles ribbutExportXMLToClipboard.Click
    ' The clipboard is cleared first, so only the XML text from GetXML remains on it.
    Clipboard.Clear()
    Clipboard.SetText(Definition.GetXML)
  End Sub

  Private Sub inpbutLineStyle_Click(sender As Object, e As EventArgs) Handles inpbutLineStyle.Click

    Dim MyEditor As New LineDashEditor(G.LineStyle)
    MyEditor.ShowDialog()
    ' SelectedItem is taken after the dialog closes whatever the dialog result, as is Hatch.Value
    ' in the fill style handler.
    G.LineStyle = MyEditor.SelectedItem
    RefreshControls()
  End Sub

  Private Sub inpbutFillStyle_Click(sender As Object, e As EventArgs) Handles inpbutFillStyle.Click
    Dim MyEditor As New HatchEditor(G.FillStyle, "")
    MyEditor.ShowDialog()
    G.FillStyle = MyEditor.Hatch.Value
    RefreshControls()
  End Sub

  Private Sub inpchkApplyHatch_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkApplyHatch.CheckedChanged
    If InternalCall Then Exit Sub
    G.ApplyFillStyle = inpchkApplyHatch.Checked
    ' Hatch and gradient fills exclude each other: turning one on clears the other, while turning
    ' one off leaves the other as it was.
    If G.ApplyFillStyle Then G.ApplyGradient = False
    RefreshControls()
  End Sub

  Private Sub inpchkFlipX_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkFlipX.CheckedChanged, inpchkFlipY.CheckedChanged
    If InternalCall Then Exit Sub
    G.FormFlipX = inpchkFlipX.Checked
    G.FormFlipY = inpchkFlipY.Checked
    RefreshControls()
  End Sub

  ''' <summary>
  ''' The child at key 0 cannot be deleted. MoveChildToTop first moves the selection to the highest
  ''' key, so removing that key keeps the keys consecutive. Example: keys 0 to 4 with CurrentChild 2
  ''' move it to 4, remove key 4, and select key 3.
  ''' </summary>
  Private Sub ribbbutDeleteCurrentForm_Click(sender As Object, e As EventArgs) Handles ribbutDeleteCurrentForm.Click
    If CurrentChild <= 0 Then Exit Sub
    MoveChildToTop()
    Definition.Children.Remove(CurrentChild)
    CurrentChild = CurrentChild - 1
    SelectionGroupDirty = True
    RefreshControls()
  End Sub

  Private Sub ribbutInsertXMLFromClipboard_Click(sender As Object, e As EventArgs) Handles ribbutLoadXMLFromClipboard.Click
    If Clipboard.ContainsText Then
      Dim MyText As String = Clipboard.GetText
      ' FromXML returning Nothing leaves the current definition untouched, with no message, unlike
      ' the file loaders.
      Dim Neu As BitmapDefinition = BitmapDefinition.FromXML(MyText)
      If Not Neu Is Nothing Then
        Definition = Neu
        ' The selection resets to key 0 because the old key may not exist in the new definition,
        ' and the composite view is switched off.
        CurrentChild = 0
        SelectionGroupDirty = True
        ShowComposit = False
        RefreshControls()
      End If
    End If
  End Sub

  Private Sub ribbutExportImageToClipboard_Click(sender As Object, e As EventArgs) Handles ribbutExportImageToClipboard.Click
    Clipboard.Clear()

    ' The image is rendered at the width and height of the currently selected icon and placed on
    ' the clipboard as a device-independent bitmap.
    Dim MyBMP = Elements.GenerateBitmap(Definition, -1, PicDic(CurrentIcon).Width, PicDic(CurrentIcon).Height, Nothing)
    Dim MyDat = New DataObject(DataFormats.Dib, MyBMP)
    Clipboard.SetDataObject(MyDat)

  End Sub

  ' <ribbutAddFromResource, ribbutLoadFromResource>
  Private Sub ribbutAddFromResource_Click(sender As Object, e As EventArgs) Handles ribbutAddFromResource.Click, ribbutLoadFromResource.Click
    ' One handler serves two buttons, and the sender decides between appending children and
    ' replacing the definition.
    Dim MyBut As C1.Win.Ribbon.RibbonButton = sender

    ' The resource dialog is created only once, on first use, and the same instance is shown again
    ' on later clicks.
    If ResourceDialog Is Nothing Then
      StatusManager.SetToBusy("Lade die Resourcen", False)
      ResourceDialog = New BitmapResourceEditor(Nothing)
      StatusManager.SetToReady()
    End If

    StatusManager.SetToBusy("Auswahl einer Resource", False)
    ResourceDialog.ShowDialog()
    Dim Z As BitmapDefinition = ResourceDialog.SelectedItem

    If Not Z Is Nothing Then

      If MyBut Is ribbutAddFromResource Then
        ' Only children from key 1 upward are appended, each at key Count, so a resource with
        ' three children adds its keys 1 and 2 as the next two keys and its key 0 is left out.
        If Z.Children.Count > 1 Then
          For p As Integer = 1 To Z.Children.Count - 1
            Dim NewIndex As Integer = Definition.Children.Count
            Definition.Children.Add(NewIndex, Z.Children(p))
          Next
        End If
      Else
        ' Replacing the definition resets the selection to key 0 and turns the composite view off.
        Definition = Z
        CurrentChild = 0
        ShowComposit = False

      End If


      SelectionGroupDirty = True
      RefreshControls()
    End If
    ' The status returns to ready whether or not a resource was chosen.
    StatusManager.SetToReady()
  End Sub
  ' </ribbutAddFromResource, ribbutLoadFromResource>

  Private Sub ribbutSaveAsXML_Click(sender As Object, e As EventArgs) Handles ribbutSaveAsXML.Click
    ' The XML is built before the dialog opens and written to the chosen file unchanged;
    ' cancelling writes nothing.
    Dim MyXML As String = Definition.GetXML

    Dim D As New SaveFileDialog
    With D
      .CheckFileExists = False
      .CheckPathExists = True
      .DefaultExt = ".xml"
      .Filter = "Vector Icon (*.xml)|*.xml"
      .FilterIndex = 1
      .RestoreDirectory = True
      .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

      If .ShowDialog() = Windows.Forms.DialogResult.OK Then
        File.WriteAllText(.FileName, MyXML)
      End If

    End With

  End Sub

  Private Sub ribbutIconLoadFromZip_Click(sender As Object, e As EventArgs) Handles ribbutIconLoadFromZip.Click
    Dim MyXML = ""

    Dim D As New OpenFileDialog
    Dim mEntry As ZipArchiveEntry = Nothing
    Dim fs As FileStream = Nothing
    Dim archive As ZipArchive = Nothing
    Dim myZipStream As Stream = Nothing
    Dim mdoc As New XmlDocument
    With D
      .CheckFileExists = False
      .CheckPathExists = True
      .DefaultExt = ".zip"
      .Filter = "Vektor Icon in ZIP Datei (*.zip)|*.zip"
      .FilterIndex = 1
      .RestoreDirectory = True
      .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

      If .ShowDialog() = Windows.Forms.DialogResult.OK Then
        Try
          ' The archive is read through a FileStream opened on the chosen path, and the first
          ' entry whose extension is .xml in any letter case ends the search.
          fs = New FileStream(.FileName, FileMode.Open)
          archive = New ZipArchive(fs)
          For Each mEntry In archive.Entries
            If LCase(Path.GetExtension(mEntry.Name)) = ".xml" Then
              Exit For
            End If
          Next

          If Not mEntry Is Nothing Then
            myZipStream = mEntry.Open
            Dim myZipReader = New StreamReader(myZipStream)

            MyXML = myZipReader.ReadToEnd
            ' FromXML returning Nothing leads to the error message, and the current definition
            ' stays as it was.
            Dim M As BitmapDefinition = BitmapDefinition.FromXML(MyXML)
            If Not M Is Nothing Then
              Definition = M
              CurrentChild = 0
              SelectionGroupDirty = True
              ' A successful file load turns the composite view on, unlike loads from the
              ' clipboard or a resource.
              ShowComposit = True
              RefreshControls()
            Else
              MSGBox("Keine gültige Datei für ein Vektor Icon", MsgBoxStyle.Critical, Nothing, "", "")
            End If

          End If

          ' The entry stream, the archive and the file stream are disposed in this order on
          ' success; the Catch block repeats the same disposal.
          If Not myZipStream Is Nothing Then myZipStream.Dispose()
          If Not archive Is Nothing Then archive.Dispose()
          If Not fs Is Nothing Then
            fs.Close()
            fs.Dispose()
          End If

        Catch ex As Exception
          ' Any exception while opening or reading ends the load after the same disposal, with no
          ' message and with the current definition unchanged.
          If Not myZipStream Is Nothing Then myZipStream.Dispose()
          If Not archive Is Nothing Then archive.Dispose()
          If Not fs Is Nothing Then
            fs.Close()
            fs.Dispose()
          End If
        End Try
      End If

    End With
  End Sub


  Private Sub ribbutIconLoad_Click(sender As Object, e As EventArgs) Handles ribbutIconLoad.Click
    Dim MyXML = ""

    Dim D As New OpenFileDialog
    With D
      .CheckFileExists = False
      .CheckPathExists = True
      .DefaultExt = ".xml"
      .Filter = "Vektor Icon (*.xml)|*.xml"
      .FilterIndex = 1
      .RestoreDirectory = True
      .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

      If .ShowDialog() = Windows.Forms.DialogResult.OK Then
        ' The whole file is read as text and parsed; a Nothing result from FromXML shows the error
        ' message and keeps the current definition.
        MyXML = File.ReadAllText(.FileName)
        Dim M As BitmapDefinition = BitmapDefinition.FromXML(MyXML)
        If Not M Is Nothing Then
          Definition = M
          CurrentChild = 0
          SelectionGroupDirty = True
          ShowComposit = True
          RefreshControls()
        Else
          MSGBox("Keine gültige Datei für ein Vektor Icon", MsgBoxStyle.Critical, Nothing, "", "")
        End If
      End If

    End With

  End Sub

  Private Sub ribbutDuplicateChild_Click(sender As Object, e As EventArgs) Handles ribbutDuplicateChild.Click
    ' Key 0 cannot be duplicated.
    If CurrentChild <= 0 Then Exit Sub
    ' The whole definition is serialized and parsed back, and the child for the new key is taken
    ' from that parsed copy, not from Definition itself. The selection stays on the original
    ' child.
    Dim NewDef As BitmapDefinition = BitmapDefinition.FromXML(Definition.GetXML)
    Dim NewIx = Definition.AddNewForm
    Definition.Children(NewIx) = NewDef.Children(CurrentChild)

    SelectionGroupDirty = True
    RefreshControls()
  End Sub

  Private Sub ribbutNew_Click(sender As Object, e As EventArgs) Handles ribbutNew.Click
    ' A fresh BitmapDefinition replaces the current one, with the selection on key 0 and the
    ' composite view on.
    Definition = New BitmapDefinition
    CurrentChild = 0
    SelectionGroupDirty = True
    ShowComposit = True
    RefreshControls()
  End Sub


  ''' <summary>
  ''' Resetting sets the height factor to 1; the number box shows it only through RefreshControls.
  ''' </summary>
  Private Sub inpbutResetHeightFactor_Click(sender As Object, e As EventArgs) Handles inpbutResetHeightFactor.Click
    If InternalCall Then Exit Sub
    G.FormHeightFactor = 1
    RefreshControls()
  End Sub

  Private Sub inpnumGradientAngle_ValueChanged(sender As Object, e As EventArgs) Handles inpnumGradientAngle.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.FormGradientAngle = inpnumGradientAngle.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpcmbGradientColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbGradientColor.ChangeCommitted
    If InternalCall Then Exit Sub
    G.GradientColor = inpcmbGradientColor.SelectedIndex
    RefreshControls()
  End Sub

  Private Sub inpnumOpaqueGradientColor_ValueChanged(sender As Object, e As EventArgs) Handles inpnumOpaqueGradientColor.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      G.GradientColorOpaqueness = inpnumOpaqueGradientColor.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inptchkApplyGradient_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkApplyGradient.CheckedChanged
    If InternalCall Then Exit Sub
    G.ApplyGradient = inpchkApplyGradient.Checked
    ' Turning the gradient on clears the hatch fill, the mirror of the hatch handler above.
    If G.ApplyGradient Then G.ApplyFillStyle = False
    RefreshControls()
  End Sub

  ''' <summary>
  ''' The background gradient values are stored on Definition itself rather than on G, as are the
  ''' other background settings.
  ''' </summary>
  Private Sub inpnumBGradientOpaqueness_ValueChanged(sender As Object, e As EventArgs) Handles inpnumBGradientOpaqueness.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      Definition.BackgroundGradientOpaqueness = inpnumBGradientOpaqueness.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpnumBGradientAngle_ValueChanged(sender As Object, e As EventArgs) Handles inpnumBGradientAngle.ValueChanged
    If InternalCall Then Exit Sub
    If InputPanelTools.IsNumBoxValueValid(sender) Then
      Definition.BackgroundGradientAngle = inpnumBGradientAngle.Value
      RefreshControls()
    End If
  End Sub

  Private Sub inpcmbBGradientColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbBGradientColor.ChangeCommitted
    If InternalCall Then Exit Sub
    Definition.BackgroundGradientColor = inpcmbBGradientColor.SelectedIndex
    RefreshControls()
  End Sub
End Class
End Namespace
