' Lets the user pick or create markers on the displayed picture and draws the marker legend onto a
' Graphics. Click and double-click turn the last mouse-move position into fractions of the
' displayed picture size, stored in CurrentPicturePosition, then set CurrentMarker and call
' NewPicture to redraw. QControlsVisible is set first and applied through SetQControlsVisibility.
' ShowLegend lays the markers out as columns of index-and-name lines.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports Elribex.Foundation.Controls.COne

Imports SysCtrl = System.Windows.Forms.Control

Partial Public Class PictureMarker
    Inherits ccBaseRibbonForm


    Private Sub picPicture_Click(sender As Object, e As EventArgs) Handles picPicture.Click
        If CurrentPicture IsNot Nothing Then
            If CurrentMousePositionOfMouseMove.X >= 0 AndAlso CurrentMousePositionOfMouseMove.X <= WidthOfPictureInBox Then
                ' Cleared before the hit test, so a click inside the width but outside the height,
                ' or one that hits no marker, hides the controls.
                QControlsVisible = False
                If CurrentMousePositionOfMouseMove.Y >= 0 AndAlso CurrentMousePositionOfMouseMove.Y <= HeightOfPictureInBox Then
                    ' Example: X = 200 in a 400-pixel-wide picture gives 0.5.
                    CurrentPicturePosition = New PointF(CurrentMousePositionOfMouseMove.X / WidthOfPictureInBox, CurrentMousePositionOfMouseMove.Y / HeightOfPictureInBox)
                For Each Marker In CurrentPicture.Markers
                    Dim Left As Double = Marker.LeftFraction
                    Dim Top As Double = Marker.TopFraction
                    Dim width As Double = Marker.Width
                    Dim height As Double = Marker.Height
                    ' Markers are centred on LeftFraction/TopFraction; with Left 0.5 and Width
                    ' 0.05 a hit needs X between 0.475 and 0.525. Only the first matching marker
                    ' is selected.
                    If Math.Abs(CurrentPicturePosition.X - Left) < width / 2 AndAlso Math.Abs(CurrentPicturePosition.Y - Top) < height / 2 Then
                        QControlsVisible = True
                        CurrentMarker = Marker
                        NewPicture()
                        Exit For
                    End If
                Next
                End If
                SetQControlsVisibility()
            End If
        End If
    End Sub

    Private Sub picPicture_DoubleClick(sender As Object, e As EventArgs) Handles picPicture.DoubleClick
        If CurrentPicture Is Nothing Then Return
        ' Markers are added only while panMarker is visible; otherwise the marker tab is selected,
        ' pending messages are processed so the panel can appear, and the double-click is retried.
        If panMarker.Visible Then
            If CurrentMousePositionOfMouseMove.X >= 0 AndAlso CurrentMousePositionOfMouseMove.X <= WidthOfPictureInBox AndAlso
                        CurrentMousePositionOfMouseMove.Y >= 0 AndAlso CurrentMousePositionOfMouseMove.Y <= HeightOfPictureInBox Then
                CurrentPicturePosition = New PointF(CurrentMousePositionOfMouseMove.X / WidthOfPictureInBox, CurrentMousePositionOfMouseMove.Y / HeightOfPictureInBox)
                Dim aMarker As New HiMarker
                aMarker.MarkerName = GetNameOfNewMarker()
                aMarker.Width = 5 / 100
                ' Scaling by WidthO/HeightO keeps the marker square in pixels: on a 1000x500
                ' picture, 5% of the width and 10% of the height are both 50 pixels.
                aMarker.Height = 5 / 100 * CurrentPicture.WidthO / CurrentPicture.HeightO
                aMarker.LeftFraction = CurrentPicturePosition.X
                aMarker.TopFraction = CurrentPicturePosition.Y
                Dim bmp As Bitmap = CurrentPicture.BMP
                CurrentPicture.Markers.Add(aMarker)
                CurrentMarker = aMarker
                CurrentPicture.Dirty = True
                QControlsVisible = True
                SetQControlsVisibility()
                NewPicture()
            End If
        Else
            Me.Ribbon.SelectedTab = ribtabMarker
            Application.DoEvents()
            picPicture_DoubleClick(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns early while InternalCall is set; otherwise copies the first column of the selected
    ''' row into the current marker's name.
    ''' </summary>
    Private Sub grdName_Click(sender As Object, e As EventArgs) Handles grdMarkerList.DoubleClick
        If InternalCall Then Return
        If CurrentMarker Is Nothing Then Return
        CurrentMarker.MarkerName = grdMarkerList.Rows(grdMarkerList.Row).Item(0)
        NewPicture()
    End Sub

    Private Sub ShowLegend(ByVal g As Graphics)
        Dim aTagLegend As HiTagLegend = CurrentPicture.TagLegend
        ' Example: fraction 0.05 on a 1000-pixel-wide image gives 50, and the font below is 50/3 +
        ' 50/8, about 22.9 pixels.
        Dim iFontSize As Int32 = CInt(aTagLegend.LegendFontSizeFraction * picPicture.Image.Width)
        Dim aFont As New Font(aTagLegend.LegendfontFamily, CSng(iFontSize / 3 + iFontSize / 8), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim aLine As String = ""
        Dim aRowCounter As Int32 = 0
        Dim aWidth As Double = 0.0
        Dim aLocation As New PointF(aTagLegend.LegendLeftFraction * picPicture.Image.Width,
                            aTagLegend.LegendTopFraction * picPicture.Image.Height)
        Dim AlocationXStart As Single = aLocation.X
        For Each aMarker In CurrentPicture.Markers
            aRowCounter += 1
            Dim aL As String = aMarker.Index.ToString & vbTab & aMarker.MarkerName
            ' The "XXX" padding widens the column so that the next one starts with a gap.
            Dim aSize As SizeF = g.MeasureString(aL & "XXX", aFont)
            aWidth = Math.Max(aWidth, aSize.Width)
            aLine = aLine & aL & vbNewLine
            ' A column is drawn once LegendRows lines have accumulated or the last marker is
            ' reached; the next column starts at the same Y, shifted right by the widest line.
            If aRowCounter = aTagLegend.LegendRows OrElse aMarker Is CurrentPicture.Markers.Last Then
                Using aBrush As New SolidBrush(Color.FromName(aTagLegend.LegendColor))
                    g.DrawString(aLine, aFont, aBrush, New Point(AlocationXStart, aLocation.Y))
                End Using
                AlocationXStart += aWidth
                aLine = ""
                aRowCounter = 0
                aWidth = 0.0
            End If

        Next
        ' The font is created before the loop and released only after every column is drawn.
        aFont.Dispose()
    End Sub
End Class
