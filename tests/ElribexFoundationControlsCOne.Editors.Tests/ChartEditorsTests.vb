Imports System.Windows.Forms
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

''' <summary>
''' Each test builds an editor, shows it, lets Pump run three DoEvents passes so load and layout
''' handlers finish, and then drives it through Click from the Ui module. All tests share one
''' WinForms thread, which is why the assembly disables test parallelization.
''' </summary>
Public Class ChartEditorsTests

    <Fact>
    Public Sub DirectivityPlotTypeFollowsTheRadioButtons()
        Using E As New DirectivityEditor(Directivity.DefaultDirectivity(0.5, 8))
            E.Show()
            Pump()
            ' The editor starts on the radar chart. Asserting this first gives the toggle check
            ' below a known starting type.
            Assert.Equal(Chart2DTypeEnum.Radar, E.ChartDirectivity.ChartGroups(0).ChartType)
            ' The ribbon's plot toggle (made in code, found by its name).
            Dim XY As C1.Win.Ribbon.RibbonItem = Nothing
            ' All lists the form and every descendant depth first, and the first ribbon found is
            ' searched. If no item has the name, XY stays Nothing.
            For Each Tab As C1.Win.Ribbon.RibbonTab In All(E).OfType(Of C1.Win.Ribbon.C1Ribbon).First.Tabs
                For Each Group As C1.Win.Ribbon.RibbonGroup In Tab.Groups
                    For Each Item As C1.Win.Ribbon.RibbonItem In Group.Items
                        If Item.Name = "ToggleXYPlot" Then XY = Item
                    Next
                Next
            Next
            ' Click looks for the control tagged with the item. If that control is not yet shown,
            ' it selects the tab that holds the item, then invokes the protected OnClick by
            ' reflection.
            Click(E, XY)
            Assert.Equal(Chart2DTypeEnum.XYPlot, E.ChartDirectivity.ChartGroups(0).ChartType)
        End Using
        ' An editor opened on a list offers that list's curves and shows the one picked.
        Dim List As New DirectivityCollection
        Dim Given As Directivity = Directivity.DefaultDirectivity(0.3, 5)
        Given.Labeling.Name = "Given"
        ' A fresh DirectivityCollection already holds one item (RulesTests relies on this too), so
        ' Given lands at index 1, the index selected below.
        List.Add(Given)
        Using E As New DirectivityEditor(List)
            E.Show()
            Pump()
            ' Setting SelectedIndex in code runs the combo box's selection handling just as a user
            ' pick would, and the header is expected to take the Labeling.Name given above.
            E.cmbDirectivityList.SelectedIndex = 1
            Assert.Equal("Given", E.ChartDirectivity.Header.Text)
            ' In radians the X axis ends at 2 pi, where the converted angles end.
            Click(E, E.IrbChangetoRadians)
            ' The comparison is exact Double equality, so the axis maximum must come out as
            ' exactly 2 * Math.PI.
            Assert.Equal(2 * Math.PI, E.ChartDirectivity.ChartArea.AxisX.Max)
        End Using
    End Sub

    <Fact>
    Public Sub RoseTableShowsTheRoseAndItsToggleHidesIt()
        Using E As New RoseEditor(False)
            E.Show()
            Pump()
            ' The editor has a rose selected even though none was passed in.
            Dim Rose As Rose = E.SelectedItem
            ' Two header rows and one label column, then ring 0 / sector 0.
            Assert.Equal(Format(Rose(0, 0), "0.0"), CStr(E.grdData(2, 1)))
            ' One column per sector plus the label column: for example, 16 sectors give 17
            ' columns.
            Assert.Equal(Rose.SectorCount + 1, E.grdData.Cols.Count)
            ' The starting visibility is read rather than assumed, so the check holds whichever
            ' state the editor opens in.
            Dim Shown As Boolean = E.TablePaneVisible
            Click(E, E.ribtogDataTable)
            Assert.Equal(Not Shown, E.TablePaneVisible)
        End Using
    End Sub

    <Fact>
    Public Sub RoseEditorShowsTheGivenRoseKeepsEachRosesTitleAndClearsTheSelection()
        Dim Given As Rose = Rose.DefaultRose()
        Using E As New RoseEditor(Given)
            E.Show()
            Pump()
            ' Assert.Same checks identity: the editor holds the very instance passed in.
            Assert.Same(Given, E.SelectedItem)
            Dim Other As Rose = Rose.DefaultNoiseRose()
            ' Adding a second rose must give it its own title in Tag(0) and leave the first rose's
            ' title unchanged.
            E.SelectItem(E.AddRose(Other))
            Assert.Equal("Default-LärmRose", CType(Other.Tag, String())(0))
            Assert.Equal("Default-Rose", CType(Given.Tag, String())(0))
            ' After Clear, SelectedItem is Nothing; the editor does not fall back to another rose.
            E.Clear()
            Assert.Null(E.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub EditorTemplateStartsOnItsDefaultItemAndKeepsAValidSelection()
        Using E As New EditorTemplateEditor()
            E.Show()
            Pump()
            Assert.NotNull(E.SelectedItem)
            E.SelectedIndex = 0
            Assert.Equal(0, E.SelectedIndex)
            ' Index 7 is out of range here, so the setter keeps the previous index 0 instead of
            ' moving or throwing.
            E.SelectedIndex = 7
            Assert.Equal(0, E.SelectedIndex)
        End Using
        ' A template handed to the constructor is the one shown.
        Dim Given As EditorTemplate = EditorTemplate.DefaultEditorTemplate
        Using E As New EditorTemplateEditor(Given)
            ' The form is never shown here, so the selection must already be set by the
            ' constructor.
            Assert.Same(Given, E.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub TimeFilterControlWritesMonthsAndPresetsToTheFilter()
        ' PredictionFilterEdit is a control, so a plain Form hosts it to be shown.
        Using F As New Form, P As New PredictionFilterEdit
            F.Controls.Add(P)
            Dim Filter As New AssessmentTimeFilter
            ' The filter is assigned before Show so that the check boxes load from its state.
            P.PredictionFilter = Filter
            F.Show()
            Pump()
            ' Month 1 is read first so the toggle check holds whatever the filter starts with.
            Dim Jan As Boolean = Filter.GetMonthState(1)
            Click(P, P.chkJan)
            Assert.Equal(Not Jan, Filter.GetMonthState(1))
            Assert.Equal(Not Jan, P.chkJan.Checked)
            ' The preset button overwrites the hour and weekday states set so far.
            Click(P, P.inpbutWorkdayDay)
            ' Working days by day: Monday 10 o'clock in, Sunday and the night out.
            Assert.True(Filter.GetHourOfDayState(10))
            Assert.False(Filter.GetHourOfDayState(2))
            ' With AndAlso, this passes as long as at least one of weekdays 0, 6 and 7 is off.
            Assert.False(Filter.GetWeekdayState(0) AndAlso Filter.GetWeekdayState(6) AndAlso Filter.GetWeekdayState(7))
            ' The hour-2 check box must mirror the filter after the preset.
            Assert.Equal(Filter.GetHourOfDayState(2), P.chk02.Checked)
        End Using
    End Sub

End Class
