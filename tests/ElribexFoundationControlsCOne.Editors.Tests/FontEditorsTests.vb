Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

''' <summary>
''' These tests cover the point dialog, the character table of FontEditor and the symbol picker,
''' including a symbol added through a nested FontEditor.
''' </summary>
Public Class FontEditorsTests

    <Fact>
    Public Sub PointEditReturnsTheTypedCoordinates()
        ' The first argument comes back unchanged as X.
        Using E As New SimplePointEdit(1, 2, 3, "Punkt", "m")
            E.Show()
            Pump()
            ' inpnumY is an input-panel item, so ControlOf finds the NumericUpDown tagged with it,
            ' and a value can be typed into the real control.
            Dim Box As NumericUpDown = CType(ControlOf(E, E.inpnumY), NumericUpDown)
            Box.Value = 7.5D
            ' Pumping lets the value change reach the editor before OK is clicked.
            Pump()
            Click(E, E.C1Button1)
            Assert.Equal(DialogResult.OK, E.DialogResult)
            Assert.Equal(1.0, E.X)
            Assert.Equal(7.5, E.y)
        End Using
    End Sub

    <Fact>
    Public Sub FontTableDoubleClickChoosesTheCharacterUnderTheMouse()
        ' Code 65 is "A", the start character the later test expects to stay chosen.
        Using E As New FontEditor("DejaVu Sans", 65, FontStyle.Regular)
            E.Show()
            Pump()
            ' Single throws unless the page holds exactly one grid.
            Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = E.tabSymbols.TabPages(0).Controls.OfType(Of C1.Win.C1FlexGrid.C1FlexGrid).Single
            ' Row 3, column 3 of page 0 holds code 2 * 32 + 2 = 66, "B".
            Dim R As Rectangle = Grid.GetCellRect(3, 3)
            ' Moving the mouse 2 px inside the cell records the hovered cell, and the double-click
            ' then picks from that cell.
            Raise(Grid, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, R.X + 2, R.Y + 2, 0))
            ' Raise invokes the protected handler by reflection, matched on the exact argument
            ' type, and then pumps once.
            Raise(Grid, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(DialogResult.OK, E.DialogResult)
            Assert.Equal(66, E.SelectedCharacterCode)
            Assert.Equal("B", E.SelectedCharacter)
        End Using
    End Sub

    <Fact>
    Public Sub FontTableShowsTheHoveredCellKeepsTheStartCharacterAndFillsAPageChosenByCode()
        Using E As New FontEditor("DejaVu Sans", 65, FontStyle.Regular)
            E.Show()
            Pump()
            Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = E.tabSymbols.TabPages(0).Controls.OfType(Of C1.Win.C1FlexGrid.C1FlexGrid).Single
            ' For cell (3, 5), the labels show the grid row and column as they stand, not a
            ' character code.
            Dim R As Rectangle = Grid.GetCellRect(3, 5)
            Raise(Grid, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, R.X + 2, R.Y + 2, 0))
            Assert.Equal("3", E.lblRow.Text)
            Assert.Equal("5", E.lblCol.Text)
            ' Without a double-click the start character stays chosen.
            Assert.Equal("A", E.SelectedCharacter)
            ' Page 1 starts at code 4096, so its first cell (1, 1) holds ChrW(4096).
            E.tabSymbols.SelectedIndex = 1
            Dim Page1 As C1.Win.C1FlexGrid.C1FlexGrid = E.tabSymbols.TabPages(1).Controls.OfType(Of C1.Win.C1FlexGrid.C1FlexGrid).Single
            Assert.Equal(ChrW(4096).ToString, CStr(Page1(1, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub SymbolPickerReturnsTheSymbolDoubleClicked()
        Using E As New FontSymbolSelector()
            E.Show()
            Pump()
            Dim List As ListView = E.doctabMain.SelectedTab.Controls.OfType(Of ListView).First
            Assert.True(List.Items.Count > 0)
            ' Items(1) is the second symbol, so the list must hold at least two.
            List.Items(1).Selected = True
            Raise(List, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(DialogResult.OK, E.DialogResult)
            Assert.NotEqual("", E.SelectedFontname)
        End Using
    End Sub

    <Fact>
    Public Sub SymbolAddedFromTheFontTableCanBeChosen()
        ' The test writes to the saved user settings, so the old value is kept and restored.
        Dim Settings = Elribex.Foundation.Controls.COne.My.MySettings.Default
        Dim Before As String = Settings.UserFontSymbols
        Try
            Using E As New FontSymbolSelector()
                E.Show()
                Pump()
                ' Code stays -1 unless the nested FontEditor handler runs. If the dialog never
                ' appears, the final assertion compares against -1.
                Dim Code As Integer = -1
                ' The handler runs inside the modal loop of the open-dialog click and
                ' double-clicks character 66, which closes the FontEditor with OK.
                WhenShown(Of FontEditor)(Sub(F)
                                             Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = F.tabSymbols.TabPages(0).Controls.OfType(Of C1.Win.C1FlexGrid.C1FlexGrid).Single
                                             Dim R As Rectangle = Grid.GetCellRect(3, 3)
                                             Raise(Grid, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, R.X + 2, R.Y + 2, 0))
                                             Raise(Grid, "OnDoubleClick", EventArgs.Empty)
                                             Code = F.SelectedCharacterCode
                                         End Sub)
                Click(E, E.ribbutOpenDialog)
                ' The added symbol is expected on the last tab, as its last item.
                E.doctabMain.SelectedIndex = E.doctabMain.TabPages.Count - 1
                Dim List As ListView = E.doctabMain.SelectedTab.Controls.OfType(Of ListView).First
                List.Items(List.Items.Count - 1).Selected = True
                Click(E, E.ribbutOK)
                Assert.Equal(DialogResult.OK, E.DialogResult)
                Assert.Equal(Code, E.SelectedCode)
            End Using
        Finally
            ' The finally block restores and saves the setting even when an assertion fails, so
            ' repeated runs do not pile up user symbols.
            Settings.UserFontSymbols = Before
            Settings.Save()
        End Try
    End Sub

End Class
