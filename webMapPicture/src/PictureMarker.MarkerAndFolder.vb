' Handles the marker, legend, display-toggle and folder parts of the PictureMarker form. Most
' editing handlers return early while InternalCall is set, write the control's value into
' CurrentMarker or CurrentPicture, set Dirty, and then call NewMarker or NewPicture to redraw.
' NewMarker copies the marker back into the controls with InternalCall raised, so those
' assignments do not re-enter the handlers. FindInFolder walks a folder tree, keeps picture files
' that pass the search boxes, and adds them to the result grid and PictureListOfSearch.
' RefreshHistoryFolders keeps the recent-folder list in settings as a single "*"-joined string.
Imports System.IO
Imports C1.C1Zip
Imports C1.Win
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Ribbon
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.Supplies
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports MessageBox = Elribex.Foundation.Controls.COne.ccMessageBox
Imports Point = System.Drawing.Point
Imports Rectangle = System.Drawing.Rectangle

Partial Public Class PictureMarker
  Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

  ''' <summary>
  ''' The option index is looked up in ZenviTiaFactory.MarkerPositionEN, and NewMarker does the
  ''' reverse lookup, so the option order has to match the order of that list.
  ''' </summary>
  Private Sub inpoptTextBottom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptTextBottom.SelectedIndexChanged
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    If CurrentMarker Is Nothing Then Return
    CurrentMarker.MarkerPosition = ZenviTiaFactory.MarkerPositionEN()(inpoptTextBottom.SelectedIndex)
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  ''' <summary>
  ''' Three events are wired here, so one edit can run this handler more than once; IsValueValid
  ''' decides whether the box value is written to the marker.
  ''' </summary>
  Private Sub inpnumFontsize_ValueChanged(sender As Object, e As EventArgs) Handles inpnumFontsize.ValueChanged, inpnumFontsize.TextChanged, inpnumFontsize.ChangeCommitted
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    If CurrentMarker Is Nothing Then Return
    Dim onumericBox As InputNumericBox = sender
    If ZenviTiaFactory.IsValueValid(onumericBox) Then
      CurrentMarker.FontSizePoints = onumericBox.Value
      onumericBox.Value = onumericBox.Value
      CurrentPicture.Dirty = True
      NewMarker()
    End If
  End Sub

  Private Sub inpcmbFontFamily_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbFontFamily.ChangeCommitted
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    If CurrentMarker Is Nothing Then Return
    ' The option's displayed text is stored as the family name; NewMarker later finds the option
    ' again by comparing against that same text.
    CurrentMarker.FontFamily = inpcmbFontFamily.SelectedOption.Text
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  Private Sub inpoptCircle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptCircle.SelectedIndexChanged
    If InternalCall Then Return
    If CurrentMarker Is Nothing Then Return
    Dim index As Integer = inpoptCircle.SelectedIndex
    CurrentMarker.Shape = ZenviTiaFactory.ShapesEN()(inpoptCircle.SelectedIndex)
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  Private Sub inpnumDrawWidth_ValueChanged(sender As Object, e As EventArgs) Handles inpnumDrawWidth.ValueChanged
    If InternalCall Then Return
    If CurrentMarker Is Nothing Then Return
    ' A width of zero or less is not stored, but the picture is still marked dirty, and NewMarker
    ' then puts the marker's old width back into the box.
    If inpnumDrawWidth.Value > 0 Then CurrentMarker.DrawWidth = inpnumDrawWidth.Value
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  Private Sub inpcmbColor_ChangeCommitted(sender As Object, e As EventArgs) Handles inpcmbColor.ChangeCommitted
    If InternalCall Then Return
    If CurrentMarker Is Nothing Then Return
    ' The selected item's Tag is used as an index into ColorNames; the name is stored as well as
    ' the Color built from it by Color.FromName.
    Dim index As Integer = inpcmbColor.SelectedItem.tag
    CurrentMarker.Colorname = ColorNames(index)
    CurrentMarker.Color = Color.FromName(CurrentMarker.Colorname)
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  Private Sub ribbutDeleteMarker_Click(sender As Object, e As EventArgs) Handles ribbutDeleteMarker.Click
    If CurrentMarker Is Nothing Then Return
    ' After removal the current marker is cleared, and NewPicture is called instead of NewMarker
    ' because the picture's marker set has changed.
    CurrentPicture.Markers.Remove(CurrentMarker)
    CurrentMarker = Nothing
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub ribbutApplyPositionToMarker_Click(sender As Object, e As EventArgs) Handles ribbutApplyPositionToMarker.Click
    If CurrentMarker Is Nothing Then Return
    ' Copies the stored picture position onto the marker, with X going to the left fraction and Y
    ' to the top fraction.
    CurrentMarker.LeftFraction = CurrentPicturePosition.X
    CurrentMarker.TopFraction = CurrentPicturePosition.Y
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  ''' <summary>
  ''' Saves InternalCall and raises it so the control assignments below do not fire the editing
  ''' handlers, then restores the saved value rather than False, so a caller that had already raised
  ''' it keeps it raised.
  ''' </summary>
  Private Sub NewMarker()
    Dim myInternalCall = InternalCall
    InternalCall = True
    If CurrentMarker Is Nothing Then
      ' With no current marker the boxes get defaults: name empty, all positions and sizes 0,
      ' circle option checked, and draw width 4.
      inptxtMarkerName.Text = ""
      inpnumTop.Value = 0
      inpnumLeft.Value = 0
      inpnumMarkerWidth.Value = 0
      inpnumMarkerHeight.Value = 0
      inpoptCircle.Checked = True
      inpnumDrawWidth.Value = 4
    Else
      inptxtMarkerName.Text = CurrentMarker.MarkerName
      inpnumTop.Value = CurrentMarker.TopFraction
      inpnumLeft.Value = CurrentMarker.LeftFraction
      inpnumMarkerWidth.Value = CurrentMarker.Width
      inpnumMarkerHeight.Value = CurrentMarker.Height
      inpnumDrawWidth.Value = CurrentMarker.DrawWidth
      ' FillMode is kept as a string, and only the value "1" checks the fill box.
      inpchkFillShape.Checked = CurrentMarker.FillMode = "1"
      inpnumFontsize.Value = CurrentMarker.FontSizePoints

      ' This selects by position in ColorNames, while the colour handler reads the item's Tag, so
      ' the two agree only if the combo items are listed in ColorNames order.
      For i = 0 To ColorNames.Count - 1
        If ColorNames(i) = CurrentMarker.Colorname Then
          inpcmbColor.SelectedIndex = i
          Exit For
        End If
      Next
      ' There is no Exit For, so if several options share the same text, the last matching one
      ' ends up selected.
      For Each item In inpcmbFontFamily.Items
        If item.Text = CurrentMarker.FontFamily Then
          inpcmbFontFamily.SelectedOption = item
        End If
      Next
      For i = 0 To ZenviTiaFactory.ShapesEN.Count - 1
        If ZenviTiaFactory.ShapesEN(i) = CurrentMarker.Shape Then
          inpoptCircle.SelectedIndex = i
          Exit For
        End If
      Next
      For i = 0 To ZenviTiaFactory.MarkerPositionEN.Count - 1
        If ZenviTiaFactory.MarkerPositionEN(i) = CurrentMarker.MarkerPosition Then
          inpoptTextBottom.SelectedIndex = i
          Exit For
        End If
      Next
      ' The overlay is redrawn only when a marker exists; RefreshStatus below runs in both cases.
      NewOverlay(False)
    End If
    InternalCall = myInternalCall
    RefreshStatus()
  End Sub

  ''' <summary>
  ''' Tries "M 1", "M 2" and so on up to "M 100" and returns the first name that no marker on the
  ''' current picture uses; if all hundred are taken, the loop ends on "M 100" and that name is
  ''' returned anyway.
  ''' </summary>
  Private Function GetNameOfNewMarker() As String
    If CurrentPicture Is Nothing Then Return ""
    Dim AllreadyExists As Boolean = False
    Dim MarkerName As String = ""
    For i = 1 To 100
      MarkerName = "M " & i.ToString
      AllreadyExists = False
      For Each marker In CurrentPicture.Markers
        If marker.MarkerName = MarkerName Then AllreadyExists = True
      Next
      If AllreadyExists = False Then Exit For
    Next
    Return MarkerName
  End Function

  Private Sub ribbutNewMarker_Click(sender As Object, e As EventArgs) Handles ribbutNewMarker.Click
    If CurrentPicture Is Nothing Then Return
    ' The new marker is centred and is 5% of the picture width wide; dividing the height by
    ' HeightO/WidthO makes it square in pixels. For a 4000 by 3000 picture the height is 0.05 /
    ' 0.75 = 0.0667, and 0.0667 * 3000 = 200 px, which equals 0.05 * 4000.
    Dim MyNewMarker As New HiMarker With {.MarkerName = GetNameOfNewMarker,
                                          .Width = 0.05,
                                          .Height = 0.05 / (CurrentPicture.HeightO / CurrentPicture.WidthO),
                                          .LeftFraction = 0.5, .TopFraction = 0.5}
    CurrentPicture.Markers.Add(MyNewMarker)
    CurrentMarker = MyNewMarker
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub inpnumMarker_ValueChanged(sender As Object, e As EventArgs) Handles inpnumTop.ValueChanged, inpnumMarkerWidth.ValueChanged, inpnumLeft.ValueChanged, inpnumMarkerHeight.ValueChanged
    If InternalCall Then Return
    If CurrentMarker Is Nothing Then Return
    ' All four boxes are read whenever any one of them changes, and each value is first clamped
    ' into 0..1.
    CurrentMarker.LeftFraction = GetValueFromPercentNum(inpnumLeft)
    CurrentMarker.TopFraction = GetValueFromPercentNum(inpnumTop)
    CurrentMarker.Width = GetValueFromPercentNum(inpnumMarkerWidth)
    CurrentMarker.Height = GetValueFromPercentNum(inpnumMarkerHeight)
    CurrentPicture.Dirty = True
    NewMarker()
  End Sub

  ''' <summary>
  ''' Clamps by writing the bound back into the box, so the user sees the corrected value; for
  ''' example 1.3 becomes 1 and -0.2 becomes 0. The box value is then returned.
  ''' </summary>
  Private Function GetValueFromPercentNum(inpPercent As InputNumericBox) As Double
    Dim myValue As Double = inpPercent.Value
    If myValue < 0 Then
      inpPercent.Value = 0
    ElseIf myValue > 1 Then
      inpPercent.Value = 1
    End If
    Return inpPercent.Value
  End Function

  Private Sub inptxtMarkerName_TextChanged(sender As Object, e As EventArgs) Handles inptxtMarkerName.ChangeCommitted
    If InternalCall Then Return
    If CurrentMarker Is Nothing Then Return
    Dim NewMarkerName As String = inptxtMarkerName.Text
    ' Although the handler is named TextChanged, it is wired to ChangeCommitted, so the name is
    ' stored only when the edit is committed.
    CurrentMarker.MarkerName = NewMarkerName
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub SetQControlsVisibility()
    ' Every handle button in Q and the panQRect panel are shown or hidden together according to
    ' QControlsVisible, and each button is given a flat style.
    For Each plab As C1.Win.C1Input.C1Button In Q.Values
      plab.Visible = QControlsVisible
      plab.FlatStyle = FlatStyle.Flat
    Next
    panQRect.Visible = QControlsVisible
  End Sub


  ''' <summary>
  ''' Places eight handles around a rectangle given in picture pixels. Going round, they are: 0
  ''' bottom-left, 1 bottom-middle, 2 bottom-right, 3 right-middle, 4 top-right, 5 top-middle, 6
  ''' top-left, 7 left-middle. Screen y grows downward, so CenterY + HalfHeight is the bottom edge.
  ''' </summary>
  Private Sub MoveQsTo(CenterX As integer, CenterY As integer,
                       SizeX As Integer, sizeY As integer)
    ' Integer division is used here, so an odd size loses a pixel; for example, a SizeX of 41
    ' gives a HalfWidth of 20.
    Dim HalfWidth As Integer = SizeX \ 2
    Dim HalfHeight As Integer = sizeY \ 2
    Dim xShift As Integer = Q(0).Width \ 2
    Dim yShift As Integer = Q(0).Height \ 2
    ' The panQRect panel is made the same size as one handle.
    panQRect.Width = Q(0).Width
    panQRect.Height = Q(0).Height
    panQRect.BorderStyle = BorderStyle.None
    SetQControlsVisibility()
      ' Picture pixels are scaled by PictureScaler, offset by MouseShift, and moved back by half HalfWidth
      ' handle so the handle centres on the point. For example, CenterX 100, SizeX 40, scaler 0.5,
      ' shift 10 and handle width 8 give 0.5 * 80 + 10 - 4 = 46.
      Q(0).Left = PictureScaler * (CenterX - HalfWidth) + MouseShift.X - xShift
      Q(0).Top = PictureScaler * (CenterY + HalfHeight) + MouseShift.Y - yShift

      Q(1).Left = PictureScaler * CenterX + MouseShift.X - xShift
      Q(1).Top = PictureScaler * (CenterY + HalfHeight) + MouseShift.Y - yShift

      Q(2).Left = PictureScaler * (CenterX + HalfWidth) + MouseShift.X - xShift
      Q(2).Top = PictureScaler * (CenterY + HalfHeight) + MouseShift.Y - yShift

      Q(3).Left = PictureScaler * (CenterX + HalfWidth) + MouseShift.X - xShift
      Q(3).Top = PictureScaler * CenterY + MouseShift.Y - yShift

      Q(4).Left = PictureScaler * (CenterX + HalfWidth) + MouseShift.X - xShift
      Q(4).Top = PictureScaler * (CenterY - HalfHeight) + MouseShift.Y - yShift

      Q(5).Left = PictureScaler * CenterX + MouseShift.X - xShift
      Q(5).Top = PictureScaler * (CenterY - HalfHeight) + MouseShift.Y - yShift

      Q(6).Left = PictureScaler * (CenterX - HalfWidth) + MouseShift.X - xShift
      Q(6).Top = PictureScaler * (CenterY - HalfHeight) + MouseShift.Y - yShift

      Q(7).Left = PictureScaler * (CenterX - HalfWidth) + MouseShift.X - xShift
      Q(7).Top = PictureScaler * CenterY + MouseShift.Y - yShift

    panQRect.BackColor = Color.Red
    panQRect.ForeColor = Color.Yellow
    panQRect.Text = "+"
    panQRect.Font = New Font(Font, FontStyle.Italic)
    ' Puts panQRect up and to the left of the top-left handle Q(6) by one and a half half-handles;
    ' with an 8 px handle this is 6 px left of Q(6).
    panQRect.Left = Q(6).Left - 1.5 * xShift
    panQRect.Top = Q(6).Top - 1.5 * yShift
    panQRect.Enabled = True

  End Sub

  Private Sub ribtogMarkerNumbers_Click(sender As Object, e As EventArgs) Handles ribtogMarkerNumbers.PressedButtonChanged
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    ' Only the numbering flag is stored here; the redraw happens in NewPicture.
    CurrentPicture.UseNumbering = ribtogMarkerNumbers.Pressed
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub ribtogLegendeShow_Click(sender As Object, e As EventArgs) Handles ribtogMarkerShowLegend.Click
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    CurrentPicture.TagLegend.ShowLegend = ribtogMarkerShowLegend.Pressed
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub ribnumMarkerLeft_ValueChanged(sender As Object, e As EventArgs) Handles ribnumMarkerLeft.ValueChanged, ribnumMarkerTop.ValueChanged, ribnumMarkerFontSize.ValueChanged, ribnumMarkerRowCount.ValueChanged, ribfonMarkerLegendFont.TextChanged, ribcmbMarkerFontColor.SelectedIndexChanged
    If InternalCall Then Return
    If CurrentPicture Is Nothing Then Return
    ' All six legend controls share this handler, and every setting is re-read on each change.
    ' Ribbon values are percentages divided by 100 to get fractions, so 25 becomes 0.25. The
    ' colour comes from the selected item's Tag used as a ColorNames index, as in the marker
    ' colour combo.
    CurrentPicture.TagLegend.LegendLeftFraction = ribnumMarkerLeft.Value / 100
    CurrentPicture.TagLegend.LegendTopFraction = ribnumMarkerTop.Value / 100
    CurrentPicture.TagLegend.LegendRows = CInt(ribnumMarkerRowCount.Value)
    CurrentPicture.TagLegend.LegendfontFamily = ribfonMarkerLegendFont.Text
    Dim Colorindex As Integer = ribcmbMarkerFontColor.SelectedItem.Tag
    CurrentPicture.TagLegend.LegendColor = ColorNames(Colorindex)
    CurrentPicture.TagLegend.LegendFontSizeFraction = ribnumMarkerFontSize.Value / 100
    CurrentPicture.Dirty = True
    NewPicture()
  End Sub

  Private Sub RefreshMarkerList()
    Dim R As C1.Win.C1FlexGrid.Row = Nothing

    'Liste aller Markernnamen in allen Bildern
    MarkerNames = New List(Of String)
    ' Builds the distinct marker names over all loaded pictures, skipping any picture whose
    ' EXIFValid is false, in order of first appearance.
    For Each MyTag In PictureList.Values
      If MyTag.EXIFValid Then
        For Each MyMarker In MyTag.Markers
          If Not MarkerNames.Contains(MyMarker.MarkerName) Then
            MarkerNames.Add(MyMarker.MarkerName)
          End If
        Next
      End If
    Next

    With grdMarkerList
      .Redraw = False
      .Clear()
      .Rows.Count = 0
      .Cols.Count = 1
      .Rows.Fixed = 0
      .Cols.Fixed = 0
      .ExtendLastCol = True
      For Each MarkerName In MarkerNames
        R = .Rows.Add
        R(0) = MarkerName
      Next
      .Redraw = True
    End With

    'gewählte Markers
    If CurrentPicture IsNot Nothing Then
      With grdMarkerCurrentPicture
        .Redraw = False
        .Clear()
        .Rows.Count = 0
        .Cols.Count = 2
        .Rows.Fixed = 0
        .Cols.Fixed = 0
        .ExtendLastCol = True
        .Cols(0).Width = 20
        Dim MyRow As Integer = -1
        ' The markers are sorted and renumbered before the rows are built, so column 0 shows the
        ' new Index. Each row keeps its marker in UserData so that a selection can be turned back
        ' into a marker.
        SortMarkers()
        For Each Marker As HiMarker In CurrentPicture.Markers
          R = .Rows.Add
          R(0) = Marker.Index
          R(1) = Marker.MarkerName
          R.UserData = Marker
          If CurrentMarker IsNot Nothing Then
            If Marker Is CurrentMarker Then MyRow = R.Index
          End If
        Next
        ' MyRow stays -1 when there is no current marker or it is not found in the list, which
        ' leaves no row selected.
        .Row = MyRow
        .RowSel = MyRow
        .Redraw = True
      End With
      ' A marker is taken from the grid selection only when none is current and a row is actually
      ' selected.
      If grdMarkerCurrentPicture.Rows.Count > 0 AndAlso
      CurrentMarker Is Nothing AndAlso
      grdMarkerCurrentPicture.RowSel > -1 Then
        CurrentMarker = grdMarkerCurrentPicture.Rows(grdMarkerCurrentPicture.RowSel).UserData
      End If
    End If
    NewMarker()
  End Sub

  ''' <summary>
  ''' Orders markers by their squared distance from the top-left corner, then rebuilds the list and
  ''' sets Index from 1 upward. For example, a marker at top 0.3, left 0.4 has key 0.25 and comes
  ''' before one at 0.5, 0.5 with key 0.5.
  ''' </summary>
  Private Sub SortMarkers()
    If CurrentPicture Is Nothing Then Return
    If CurrentPicture.Markers.Count = 0 Then Return
    Dim SL As New SortedList(Of Double, HiMarker)
    For Each Marker In CurrentPicture.Markers
      Dim Diag As Double = Math.Pow(Marker.TopFraction, 2) + Math.Pow(Marker.LeftFraction, 2)
      ' An equal key is nudged by a random amount below 1/5000, because SortedList does not accept
      ' duplicate keys.
      If SL.Keys.Contains(Diag) Then Diag = Diag + Rnd() / 5000
      SL.Add(Diag, Marker)
    Next
    CurrentPicture.Markers = New List(Of HiMarker)
    Dim i As Integer = 0
    For Each Tag As HiMarker In SL.Values
      i += 1
      Tag.Index = i
      CurrentPicture.Markers.Add(Tag)
    Next
  End Sub

  Private Sub ribtogMarkerTextVisible_Click(sender As Object, e As EventArgs) Handles ribtogMarkerTextVisible.PressedChanged
    If InternalCall Then Return
    ' HiTagLabelsShow is also written by ribtogStartMarkerLabelsShow, so both toggles drive the
    ' same display flag.
    HiTagLabelsShow = ribtogMarkerTextVisible.Pressed
    RefreshControls()
    NewPicture()
  End Sub

  Private Sub ribtogMarkerSymbolVisible_Click(sender As Object, e As EventArgs) Handles ribtogMarkerSymbolVisible.PressedChanged
    If InternalCall Then Return
    ' HiTagSymbolsShow is also written by ribtogStartViewMarkerSymbol, so both toggles drive the
    ' same display flag.
    HiTagSymbolsShow = ribtogMarkerSymbolVisible.Pressed
    RefreshControls()
    NewPicture()
  End Sub

  Private Sub ribtogStartViewMarkerSymbol_Click(sender As Object, e As EventArgs) Handles ribtogStartViewMarkerSymbol.PressedChanged
    If InternalCall Then Return
    HiTagSymbolsShow = ribtogStartViewMarkerSymbol.Pressed
    RefreshControls()
    NewPicture()
  End Sub

  Private Sub ribtogStartMarkerLabelsShow_Click(sender As Object, e As EventArgs) Handles ribtogStartMarkerLabelsShow.PressedChanged
    If InternalCall Then Return
    HiTagLabelsShow = ribtogStartMarkerLabelsShow.Pressed
    RefreshControls()
    NewPicture()
  End Sub

  Private Sub ribcmbFolderHistory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbFolderHistory.SelectedIndexChanged
    If InternalCall Then Return
    ' History entries whose folder no longer exists are ignored rather than opened.
    If Directory.Exists(ribcmbFolderHistory.SelectedItem.Text) Then
      NewFolder(ribcmbFolderHistory.SelectedItem.Text)
    End If
  End Sub

  ''' <summary>
  ''' Counts every file, whatever its extension, in the folder and optionally in all subfolders,
  ''' using the function's result variable as the running total. FindInFolder advances the progress
  ''' bar once per file in the same way.
  ''' </summary>
  Private Function GetNumberOfFiles(Folder As String, IncludeSubDirs As Boolean) As Long
    GetNumberOfFiles = 0
    If IncludeSubDirs Then
      For Each MySubFolder In Directory.GetDirectories(Folder)
        GetNumberOfFiles += GetNumberOfFiles(MySubFolder, IncludeSubDirs)
      Next
    End If
    GetNumberOfFiles += Directory.GetFiles(Folder).Count
  End Function

  ''' <summary>
  ''' Searches depth first, handling subfolders before the folder's own files. ProcessCanceled is
  ''' checked on entry and after each file, and DoEvents lets a cancel request be processed while
  ''' the search runs.
  ''' </summary>
  Private Sub FindInFolder(Folder As String, IncludeSubDirs As Boolean)
    Dim InfoText As String = ""
    Dim MyTag As HiTag = Nothing
    If ProcessCanceled Then Exit Sub
    If IncludeSubDirs Then
      For Each MySubFolder As String In Directory.GetDirectories(Folder)
        FindInFolder(MySubFolder, IncludeSubDirs)
      Next
    End If
    Dim IsPicture As Boolean

    For Each File As String In Directory.GetFiles(Folder)
      ribproStatus.Value += 1
      Application.DoEvents()
      IsPicture = False
      MyTag = Nothing
      ' The extension is compared in upper case, and a file counts as a picture only if its type's
      ' checkbox is ticked.
      Select Case Path.GetExtension(File).ToUpper
        Case ".JPG", ".JPEG"
          IsPicture = ribchkJPG.Checked
        Case ".BMP"
          IsPicture = ribchkBMP.Checked
        Case ".PNG"
          IsPicture = ribchkPNG.Checked
      End Select
      ' Each search box has "*" removed and is matched as an upper-case substring, so "*holiday*"
      ' becomes "HOLIDAY". An empty box matches everything.
      If IsPicture Then IsPicture = IsPicture AndAlso File.ToUpper.Contains(Replace(ribtxtSFilename.Text, "*", "").ToUpper)

      If IsPicture Then
        MyTag = New HiTag(File)
        ' The date filter is applied only when InfoDate is numeric; otherwise it is skipped rather
        ' than rejecting the picture.
        If IsNumeric(MyTag.InfoDate) Then
          InfoText = MyTag.InfoDate.ToString
          IsPicture = IsPicture AndAlso (InfoText.Contains(Replace(ribtxtSDatum.Text, "*", "").ToUpper))
        End If
        InfoText = MyTag.PictureName.ToUpper
        IsPicture = IsPicture AndAlso InfoText.Contains(Replace(ribtxtSPicturename.Text, "*", "").ToUpper)

        InfoText = MyTag.TagLocation.LocationName.ToUpper
        IsPicture = IsPicture AndAlso InfoText.Contains(Replace(ribtxtSLocation.Text, "*", "").ToUpper)

        InfoText = MyTag.TagEvent.EventName.ToUpper
        IsPicture = IsPicture AndAlso InfoText.Contains(Replace(ribtxtSEvent.Text, "*", "").ToUpper)

        If IsPicture Then
          ' The marker-name filter is used only when AddInfo is true and the box is not empty. The
          ' picture is then kept only if at least one of its marker names contains the text.
          If MyTag.AddInfo Then
            Dim info = Replace(ribtxtSMarkername.Text, "*", "").ToUpper
            If Not info = "" Then
              info = info.ToUpper
              IsPicture = False
              For Each Marker In MyTag.Markers
                InfoText = Marker.MarkerName.ToUpper
                If InfoText.Contains(info) Then
                  IsPicture = True
                  Exit For
                End If
              Next
            End If
          End If
          If IsPicture Then
            AddHiTagToGrid(MyTag)
            ' Matches are keyed by file name in PictureListOfSearch.
            PictureListOfSearch.Add(MyTag.Filename, MyTag)
          End If
        End If
      End If

      If ProcessCanceled Then
        Exit For
      End If
    Next
  End Sub

  Public Sub RefreshHistoryFolders()
    Dim myInternalCall = InternalCall
    Dim IsInList As Boolean = False
    ' Splits the stored history on "*". If the current folder is already in the list, its position
    ' becomes the selected index and the list is left unchanged.
    HistoryFolders = Split(My.Settings.FolderHistory, "*")
    Dim SelectedIndex As Integer = 0
    For Each s As String In HistoryFolders
      If s = CurrentFolder Then
        IsInList = True
        Exit For
      Else
        SelectedIndex += 1
      End If
    Next
    If IsInList = False Then
      ' Otherwise a new list is built with the current folder first, followed by non-empty old
      ' entries. The loop exits once Count passes 10, which gives at most 11 entries: the current
      ' folder plus ten old ones.
      SelectedIndex = 0
      Dim Count As Integer = 0
      Dim GoodFolders As New List(Of String)
      GoodFolders.Add(CurrentFolder)
      Count = 1
      For Each Folder As String In HistoryFolders
        If Folder <> "" Then
          Count += 1
          GoodFolders.Add(Folder)
          If Count > 10 Then Exit For
        End If
      Next
      HistoryFolders = GoodFolders.ToArray
    End If
    ' InternalCall is raised while the combo is filled and selected, so the history handler does
    ' not reopen the folder. The list is then written back to settings as a single "*"-joined
    ' string.
    InternalCall = True
    RibbonTools.FillComboBoxWithList(ribcmbFolderHistory,
                         HistoryFolders.ToList, Nothing)
    ribcmbFolderHistory.SelectedIndex = SelectedIndex
    My.Settings.FolderHistory = Join(HistoryFolders, "*")
    InternalCall = myInternalCall
  End Sub

  ''' <summary>
  ''' select all information to find out new Marker-Symbols
  ''' </summary>
  Private Sub ribbutStartReReadFolder_Click(sender As Object, e As EventArgs) Handles ribbutStartReReadFolder.Click
    ' Reloads the folder stored in the PictureMarkerFolder setting.
    NewFolder(My.Settings.PictureMarkerFolder)
  End Sub

End Class
