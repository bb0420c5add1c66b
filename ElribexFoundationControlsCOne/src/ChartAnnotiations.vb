' Provides a ribbon dialog for annotating a C1Chart with text or image labels and with alarm zones
' used as shapes. The constructor deep-copies the given chart into the dialog's own chart. All
' edits go to that copy, and closing the dialog copies it back onto the given chart. Ribbon
' buttons, numeric fields and mouse drags on the chart change the selected label (CurrentLabel) or
' the selected zone (CurrentShape). After most changes, RefreshControls writes their state back
' into the ribbon under the InternalCall guard, and RefreshStatus then enables or disables groups.
' Label images keep their unscaled original in the image's Tag, so resizing and resetting always
' start from it.
Imports C1.Framework
Imports C1.Win
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Controls.Bitmaps
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.COne.Editors

''' <summary>
''' Handlers that react to ribbon values return at once while InternalCall is True. RefreshControls
''' sets it while it fills the ribbon from the selected label and zone, so populating the controls
''' does not write back into the chart.
''' </summary>
Public Class ChartAnnotiations
    Inherits ccBaseRibbonForm
    '
    ' Header :Chart Annotation Dialog
    '
    ' Interne Module,Klassen und Routinen
    '
    Dim Alarms As AlarmZonesCollection = Nothing
    ''' <summary>
    ''' Labels and Alarms point at the label collection and alarm-zone collection of the dialog's
    ''' chart copy, not of the chart passed in. They are set in InitializeControl, so they cannot be
    ''' used before the constructor has copied the chart.
    ''' </summary>
    Dim Labels As ChartLabels = Nothing
    ''' <summary>
    ''' CurrentLabel and CurrentLabelIndex hold the selected label and its position in
    ''' Labels.LabelsCollection. An index of -1 with Nothing means no selection, and RefreshControls
    ''' turns -1, or an index past the end, into the last label whenever labels exist.
    ''' </summary>
    Dim CurrentLabel As C1.Win.C1Chart.Label = Nothing
    Dim CurrentLabelIndex As Integer = -1
    ''' <summary>
    ''' The alarm zone edited as a shape. It is chosen by right-click, by creating a new shape or by
    ''' moving it front or back. When it is Nothing, RefreshControls shows default shape values.
    ''' </summary>
    Dim CurrentShape As AlarmZone = Nothing
    ''' <summary>
    ''' The chart handed to the constructor. It is read once at construction and overwritten when
    ''' the dialog closes.
    ''' </summary>
    Dim OriginalChart As C1Chart = Nothing
    ''' <summary>
    ''' Group 0 is used for new label anchors and for every pixel-to-data conversion during clicks
    ''' and drags.
    ''' </summary>
    Dim GroupIndex = 0
    ''' <summary>
    ''' Data-coordinate distance from the pointer to the dragged item's anchor. It is taken at
    ''' MouseDown and added back in MouseMove, so the item keeps its grip point instead of jumping
    ''' to the cursor. Example: anchor (50, 20) and press at (48, 18) give (2, 2); moving the
    ''' pointer to (60, 30) puts the anchor at (62, 32).
    ''' </summary>
    Dim MouseMoveOffset As PointF = New PointF(0, 0)
    ''' <summary>
    ''' The last bitmap ResizeImage made. Only that one is disposed on the next resize, because a
    ''' label's image from the chart passed in is shared with that chart.
    ''' </summary>
    Dim ResizedImage As Image = Nothing

    ''' <summary>
    ''' Order matters: the deep copy must fill chtChart before InitializeControl reads its labels,
    ''' alarm zones and axis ranges.
    ''' </summary>
    Public Sub New(Chart As C1Chart)
        MyBase.New()
        InitializeComponent()
        OriginalChart = Chart
        Elribex.Foundation.Controls.COne.ChartTools.DeepCopyOfChart(Chart, Me.chtChart)
        InitializeControl()
        SetTooltips()

    End Sub

    ''' <summary>
    ''' Sets the German tooltip texts of the ribbon elements. Group entries use the overload with a
    ''' second text, and elements that get no hint receive empty strings.
    ''' </summary>
    Private Sub SetTooltips()

        '
        ' create tooltips
        '

        SetToolTip(Me.ribtabComments, "Öffnet die Registerkarte zur Beschriftung eines Diagramms.")
        SetToolTip(Me.ribgrpLabelsComments, "", "")
        SetToolTip(Me.ribbutLabelDeleteAll, "Löscht alle Kommentare.")
        SetToolTip(Me.ribbutNewLabel, "Öffnet den Dialog zur Erstellung eines neuen Kommentares.")

        SetToolTip(Me.ribgrpLabelsSelection, "Dialog zur Auswahl des  Kommentars:", "")
        SetToolTip(Me.ribcmbLabelSelectLabel, "Zeigt die unterschiedlichen Kommentare an.")
        SetToolTip(Me.ribgrpLabelSelectedLabel, "Dialog zur Bearbeitung des ausgewählten Kommentars.", "")

        SetToolTip(Me.ribbutLabelsDeleteCurrent, "Löscht den ausgewählten Kommentar.")
        SetToolTip(Me.ribtogLabelsSelectedVisible, "Macht den ausgewählten Kommentar sichtbar.")
        SetToolTip(Me.ribtxtLabelText, "Eingabe des euen Kommentars.")

        SetToolTip(Me.ribtolAxisNaming21, "")
        SetToolTip(Me.RibbonLabel1, "")
        SetToolTip(Me.RibbonLabel2, "")
        SetToolTip(Me.RibbonLabel3, "")
        SetToolTip(Me.ribbutAreaForeColorImage, "Zeigt die ausgewählte Farbe für den Vordergrund an.")
        SetToolTip(Me.ribbutAreaBackColorImage, "Zeigt die Ausgewählte Farbe für Hitergrund 1 an.")
        SetToolTip(Me.ribbutAreaBackColor2Image, "Zeigt die ausgewählte Farbe für Hintergrund 2 an.")
        SetToolTip(Me.riblblAreaForeColor, "Name der ausgewählten Vordergrundfarbe.")
        SetToolTip(Me.riblblAreaBackColor, "Name der ausgewählten Farbe für Hintergrund 1.")
        SetToolTip(Me.riblblAreaBack2Color, "Name der ausgewählten Farbe für Hintergrund 2")
        SetToolTip(Me.ribbutAreaForeColorEditor, "Öffnet die Registerkarte zur Auswahl der Vordergrundfarbe.")
        SetToolTip(Me.ribbutAreaBackColorEditor, "Öffnet die Registerkarte zur Auswahl der Farbe für Hintergrund 1")
        SetToolTip(Me.ribbutAreaBackColor2Editor, "Öffnet die Registerkarte zur Auswahl der Farbe für Hintergrud 2.")

        SetToolTip(Me.RibbonLabel4, "")
        SetToolTip(Me.ribnumPosX, "Position der x-Achse.")
        SetToolTip(Me.ribnumPosY, "Positio der y-Achse.")
        SetToolTip(Me.ribbutLabelImageRemove, "Geladenes Bild wird entfernt.")

        SetToolTip(Me.ribtabImage, "Öffnet die Registerkarte zum Laden eines Bildes.")

        SetToolTip(Me.RibbonGroup1, "Bilder laden und einfügen.", "")
        SetToolTip(Me.ribbutLabelLoadImage, "Bild au seiner Datei laden.")
        SetToolTip(Me.ribbutInsertImageFromClipboard, "Bild aus der Zwischenablage einfügen.")
        SetToolTip(Me.ribbutLabelImageRemove1, "Bild wird gelöscht.")

        SetToolTip(Me.ribgrpImageSize, "Bearbeiten der Größe des Bildes.", "")
        SetToolTip(Me.ribnumImageWidth, "Verändern und Angabe der Bildweite.")
        SetToolTip(Me.ribnumImageHeight, "Verändern und Angabe der Bildhöhe")
        SetToolTip(Me.ribchkLockImageRatio, "Das Seitenverhältnis wird beibehalten.")
        SetToolTip(Me.ribbutResetImageSize, "Die Veränderungen der Größe werden zurückgesetzt.")

        SetToolTip(Me.RibbonGroup2, "", "")
        SetToolTip(Me.ribbutLabelCCLogo, "Fügt das Logovon SydeTia ein.")
        SetToolTip(Me.ribbutLabelPRGLogo, "Fügt das PRG Logo ein.")
        SetToolTip(Me.ribbutIconEditor, "Lädt die Registerkarte zurEinfügung und bearbeitug eines Icons.")

        SetToolTip(Me.ribtabShapes, "Öffnet die Registerkarte zur Bearbeitung der Formen.")

        SetToolTip(Me.ribgrpLabelsComments1, "Lösche und Einfügen vo Formen.", "")
        SetToolTip(Me.ribbutSpapeDeleteAll, "Löscht alle eingefügten Formen.")
        SetToolTip(Me.ribbutNewShape, "Fügt eine neue Form ein.")
        SetToolTip(Me.RibbonGroup3, "", "")
        SetToolTip(Me.RibbonLabel5, "")
        SetToolTip(Me.ribnumShapePosX, "Position der Form auf der x-Achse")
        SetToolTip(Me.ribnumShapePosY, "Position der Form auf der y-Achse.")
        SetToolTip(Me.RibbonLabel6, "")
        SetToolTip(Me.ribnumShapeSizeX, "Größe der Form auf der x-Achse.")
        SetToolTip(Me.ribnumShapeSizeY, "Größe der Form auf der y-Achse. ")
        SetToolTip(Me.ribbutShapeMoveToFront, "Bewegt die Form nach vorne.")
        SetToolTip(Me.ribbutShapeMoveToBack, "Bewegt die Form ach hinten.")

        SetToolTip(Me.RibbonGroup4, "", "")
        SetToolTip(Me.ribtogShapeCircle, "Erzeugt eine Ellipse.")
        SetToolTip(Me.ribtogShapeCircle1, "Erzeugt ein Rechteck.")
        SetToolTip(Me.ribtogShapeTriangle, "Erzeugt ein Dreieck.")

        SetToolTip(Me.RibbonGroup5, "", "")
        SetToolTip(Me.ribbutShapeForeColorImage, "Zeigt die ausgewählte Vordergrundfarbe -Schraffur- an.")
        SetToolTip(Me.ribbutShapeForeColorEditor, "Öffnet die Registerkarte zur Auswahl der Farbe für de Vordergrund – Schraffur.")

        SetToolTip(Me.RibbonGroup6, "", "")
        SetToolTip(Me.ribbutShapeBackColorImage, "Zeigt die ausgewählte Farbe für den Hintergrund – Fläche – an.")
        SetToolTip(Me.ribbutShapeBackColorEditor, "Öffnet die Registerkarte für die Auswahl der Farbe für den Hintergrund – Fläche.")

        SetToolTip(Me.ribgrpAreaBackground, "Bearbeitung der Schraffur", "")
        SetToolTip(Me.RibbonToolBar2, "")
        SetToolTip(Me.ribbutAreaHatchPicture, "Zeigt die ausgewählte Schraffur an.")
        SetToolTip(Me.ribbutAreaHatchEditor, "Öffnet die Registerkarte zur Auswahl der Schraffur.")
        SetToolTip(Me.ribchkAreaApplyHatch, " Schraffur ein oder ausblenden.")
        SetToolTip(Me.chtChart, "")
        SetToolTip(Me.C1Ribbon1, "")
        SetToolTip(Me.RibbonApplicationMenu1, "")
        SetToolTip(Me.RibbonBottomToolBar1, "")
        SetToolTip(Me.RibbonConfigToolBar1, "")
        SetToolTip(Me.RibbonQat1, "")
        SetToolTip(Me.RibbonTopToolBar1, "")
        SetToolTip(Me.ribfonLegend, "Name und Auswahl der gewünschten Schrift.")
        SetToolTip(Me.ribnumLegendFontSize, "Anzeigen und Wahl der Schriftgröße.")

    End Sub

    Private Sub InitializeControl()

        MyBase.InitializeControl()
        Me.Text = "Dialog zur Bearbeitung von Kommentaren und Beschriftungen auf einem Diagramm"
        ' Binds to the collections of the copied chart; all later label and shape edits go through
        ' these references.
        Labels = Me.chtChart.ChartLabels
        Alarms = Me.chtChart.ChartArea.PlotArea.AlarmZones
        Dim Settings As New BitmapGenerationSettings(PredefinedColorThemeNames.Preset)
        Settings.Height = 16
        Settings.Width = 16
        Labels.AutoArrangement.Method = AutoLabelArrangementMethodEnum.Adjust
        ' The logo button shows a 24-pixel rendering; the large version is made only when the
        ' button is clicked.
        Me.ribbutLabelCCLogo.SmallImage = ElribexLogo.GetDesignedBMP_ElribexLogo(24)
        ' The program-logo button shows the icon of the first open form. With no open forms there
        ' is no icon to take, so the button is hidden.
        If Application.OpenForms IsNot Nothing AndAlso Application.OpenForms.Count > 0 Then
            Dim frm As Form = Nothing
            frm = Application.OpenForms.Item(Application.OpenForms.Count - 1)
            frm = Application.OpenForms.Item(0) 'the main form
            Me.ribbutLabelPRGLogo.SmallImage = System.Drawing.Bitmap.FromHicon(frm.Icon.Handle) 'set window logo on icon	
        Else
            Me.ribbutLabelPRGLogo.Visible = False
        End If
        ' Position fields are limited to the current axis ranges, so typed label and shape
        ' positions stay inside the plotted range. Shape sizes get no practical upper limit, and
        ' five decimals allow small data spans.
        Me.ribnumPosX.Maximum = chtChart.ChartArea.AxisX.Max
        Me.ribnumPosX.Minimum = chtChart.ChartArea.AxisX.Min
        Me.ribnumPosY.Maximum = chtChart.ChartArea.AxisY.Max
        Me.ribnumPosY.Minimum = chtChart.ChartArea.AxisY.Min
        Me.ribnumShapePosX.Minimum = chtChart.ChartArea.AxisX.Min
        Me.ribnumShapePosX.Maximum = chtChart.ChartArea.AxisX.Max
        Me.ribnumShapePosY.Minimum = chtChart.ChartArea.AxisY.Min
        Me.ribnumShapePosY.Maximum = chtChart.ChartArea.AxisY.Max
        Me.ribnumShapeSizeX.Maximum = Decimal.MaxValue
        Me.ribnumShapeSizeY.Maximum = Decimal.MaxValue
        Me.ribnumShapePosX.DecimalPlaces = 5
        Me.ribnumShapePosY.DecimalPlaces = 5
        Me.ribnumShapeSizeX.DecimalPlaces = 5
        Me.ribnumShapeSizeY.DecimalPlaces = 5
        Me.chtChart.Refresh()
        ' RefreshControls runs last, so the ribbon opens showing the copy's last label, if any,
        ' and default shape values.
        FinalizeControl()
        RefreshControls()
    End Sub

    Private Sub ChartAnnotiations_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs on every close, whatever ended the dialog, and copies the edited chart back over
        ' the given chart so the caller sees the changes.
        Elribex.Foundation.Controls.COne.ChartTools.DeepCopyOfChart(Me.chtChart, OriginalChart)
    End Sub
    Private Sub ribbutNewLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutNewLabel.Click
        ' AddNewLabel already puts the label into the collection, so the name search below also
        ' checks it.
        Dim L As C1.Win.C1Chart.Label = Me.chtChart.ChartLabels.LabelsCollection.AddNewLabel
        L.AttachMethod = AttachMethodEnum.DataCoordinate
        ' New labels are anchored in data coordinates at the middle of both axes. With an X axis
        ' from 0 to 100 and a Y axis from -10 to 10, the anchor is (50, 0).
        Dim X As Double = (Me.chtChart.ChartArea.AxisX.Max + Me.chtChart.ChartArea.AxisX.Min) / 2
        Dim Y As Double = (Me.chtChart.ChartArea.AxisY.Max + Me.chtChart.ChartArea.AxisY.Min) / 2
        L.AttachMethodData.X = X
        L.AttachMethodData.Y = Y
        L.AttachMethodData.GroupIndex = Me.GroupIndex
        L.Connected = False
        L.Offset = 0
        L.Style.BackColor = Color.Transparent
        L.Style.ForeColor = Color.Black
        L.Style.ImageAlignment = AlignImageEnum.Top
        L.Style.Autowrap = True


        'Set a new name for a new label
        Dim Texte As String = ""
        Dim found As Boolean

        ' Picks the first unused name numbered 1 to 200; if numbers 1 and 2 exist, the result is
        ' number 3. If all 200 are taken, the loop ends on number 200 anyway, so the name repeats.
        For i As Integer = 1 To 200
            found = False
            Texte = "Neuer Kommentar " & i.ToString

            For Each C1Label As C1.Win.C1Chart.Label In Me.Labels.LabelsCollection
                If C1Label.Text = Texte Then
                    found = True
                    Exit For
                End If
            Next
            If Not found Then Exit For
        Next
        L.Text = Texte
        L.Visible = True
        L.Compass = LabelCompassEnum.Auto
        Me.CurrentLabel = L
        ' IndexOf gives the position RefreshControls uses to select the new entry in the combo
        ' box.
        Me.CurrentLabelIndex = Labels.LabelsCollection.IndexOf(L)
        RefreshControls()


    End Sub


    ''' <summary>
    ''' Handles MouseClick, which fires after the button is released. A left click selects the label
    ''' under the pointer and a right click selects the alarm zone under it. Clicks on empty space
    ''' keep the current selection.
    ''' </summary>
    Private Sub chtChart_Load(sender As Object, e As MouseEventArgs) Handles chtChart.MouseClick
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim LableIndex As Integer
        If e.Button = MouseButtons.Left Then
            If Me.Labels.LabelFromCoord(e.X, e.Y, LableIndex) Then
                Me.CurrentLabelIndex = LableIndex
                Me.CurrentLabel = Me.Labels.LabelsCollection(Me.CurrentLabelIndex)
                Me.RefreshControls()
            End If
        End If

        If e.Button = MouseButtons.Right Then
            Dim A As AlarmZone = Me.Alarms.AlarmZoneAtCoord(e.X, e.Y)
            If A IsNot Nothing Then
                Me.CurrentShape = A
                Me.RefreshControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before MouseClick, so a drag works on the label or zone that was already selected
    ''' before the press, wherever the press lands. The left button prepares a label drag and the
    ''' right button a shape drag.
    ''' </summary>
    Private Sub chtChart_MouseDown(sender As Object, e As MouseEventArgs) Handles chtChart.MouseDown
        Dim X As Double = 0
        Dim Y As Double = 0
        If Me.CurrentLabel IsNot Nothing Then
            If e.Button = MouseButtons.Left Then
                Me.chtChart.ChartGroups(Me.GroupIndex).CoordToDataCoord(e.X, e.Y, X, Y)
                Me.MouseMoveOffset = New PointF(Me.CurrentLabel.AttachMethodData.X - X, Me.CurrentLabel.AttachMethodData.Y - Y)

            End If
        End If

        If Me.CurrentShape IsNot Nothing Then
            If e.Button = MouseButtons.Right Then
                Me.chtChart.ChartGroups(Me.GroupIndex).CoordToDataCoord(e.X, e.Y, X, Y)
                ' For shapes, the grip offset is measured from the NearExtent/LowerExtent corner.
                Me.MouseMoveOffset = New PointF(Me.CurrentShape.NearExtent - X, Me.CurrentShape.LowerExtent - Y)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected label while the left button is held, or the selected zone while the right
    ''' button is held. The ribbon fields are not refreshed during the drag and catch up at the next
    ''' RefreshControls.
    ''' </summary>
    Private Sub chtChart_MouseMove(sender As Object, e As MouseEventArgs) Handles chtChart.MouseMove
        Dim X As Double = 0
        Dim Y As Double = 0
        If Me.CurrentLabel IsNot Nothing Then
            If e.Button = MouseButtons.Left Then
                Me.chtChart.ChartGroups(Me.GroupIndex).CoordToDataCoord(e.X, e.Y, X, Y)
                Me.CurrentLabel.AttachMethodData.X = X + Me.MouseMoveOffset.X
                Me.CurrentLabel.AttachMethodData.Y = Y + Me.MouseMoveOffset.Y
            End If
        End If
        If Me.CurrentShape IsNot Nothing Then
            If e.Button = MouseButtons.Right Then
                ' The zone only follows while the pointer is inside it. If the pointer leaves the
                ' zone between two move events, the zone stops moving.
                If Me.CurrentShape.IsInsideZone(e.X, e.Y) Then
                    ' Width and height are kept: the new corner comes from the pointer plus the
                    ' offset, and the far and upper extents are rebuilt from the saved spans.
                    Dim DeltaX As Double = Me.CurrentShape.FarExtent - Me.CurrentShape.NearExtent
                    Dim DeltaY As Double = Me.CurrentShape.UpperExtent - Me.CurrentShape.LowerExtent
                    Me.chtChart.ChartGroups(Me.GroupIndex).CoordToDataCoord(e.X, e.Y, X, Y)
                    Me.CurrentShape.NearExtent = X + Me.MouseMoveOffset.X
                    Me.CurrentShape.FarExtent = Me.CurrentShape.NearExtent + DeltaX
                    Me.CurrentShape.LowerExtent = Y + Me.MouseMoveOffset.Y
                    Me.CurrentShape.UpperExtent = Me.CurrentShape.LowerExtent + DeltaY
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the model into the ribbon in this order: it rebuilds the label list and normalizes
    ''' the label selection, then shows the selected label's text, colors, font, image size and
    ''' anchor. Next come the selected zone's extents, shape type, hatch and colors, and finally
    ''' RefreshStatus runs. InternalCall stays True until the end, so handlers ignore the value
    ''' changes made here.
    ''' </summary>
    Private Sub RefreshControls()
        Me.InternalCall = True

        '...................................Bereich "Beschriftungsauswahl"..........................................................
        'Comboboxen füllen
        With Me.ribcmbLabelSelectLabel
            .Items.Clear()
            If Me.Labels.LabelsCollection.Count > 0 Then
                For Each CL As C1.Win.C1Chart.Label In Me.Labels.LabelsCollection
                    ' Each entry carries its label in Tag. Entries are added in collection order,
                    ' so a combo index equals the collection index used by the selection handler.
                    .Items.Add(CL.Text).Tag = CL
                Next
            End If
        End With
        'Combobox Indexe
        Select Case Me.CurrentLabelIndex
            ' An index of -1, or one past the list after a deletion, falls back to the last label:
            ' with three labels, -1 becomes 2. With no labels it becomes -1 and CurrentLabel
            ' becomes Nothing.
            Case Is = -1, Is > Me.ribcmbLabelSelectLabel.Items.Count - 1
                If Me.ribcmbLabelSelectLabel.Items.Count > 0 Then
                    Me.CurrentLabelIndex = Me.ribcmbLabelSelectLabel.Items.Count - 1
                    Me.CurrentLabel = Me.Labels.LabelsCollection(Me.CurrentLabelIndex)
                Else
                    Me.CurrentLabelIndex = -1
                    Me.CurrentLabel = Nothing
                End If
        End Select
        Me.ribcmbLabelSelectLabel.SelectedIndex = Me.CurrentLabelIndex


        'Label Beschriftung
        If Me.CurrentLabel IsNot Nothing Then
            Me.ribtxtLabelText.Text = Me.CurrentLabel.Text
            Me.ribbutAreaForeColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentLabel.Style.ForeColor, 16, 16, False)
            Me.ribbutAreaBackColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentLabel.Style.BackColor, 16, 16, False)
            Me.ribbutAreaBackColor2Image.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentLabel.Style.BackColor2, 16, 16, False)
            Me.ribfonLegend.Text = Me.CurrentLabel.Style.Font.Name
            Me.ribnumLegendFontSize.Value = Me.CurrentLabel.Style.Font.SizeInPoints
            Me.riblblAreaBack2Color.Text = RGBColor.FindNameOfColor(Me.CurrentLabel.Style.BackColor2, False)
            Me.riblblAreaBackColor.Text = RGBColor.FindNameOfColor(Me.CurrentLabel.Style.BackColor, False)
            Me.riblblAreaForeColor.Text = RGBColor.FindNameOfColor(Me.CurrentLabel.Style.ForeColor, False)
            ' The image size fields are only updated when the label has an image; otherwise they
            ' keep their previous values.
            If Me.CurrentLabel.Image IsNot Nothing Then
                Me.ribnumImageWidth.Value = Me.CurrentLabel.Image.Width
                Me.ribnumImageHeight.Value = Me.CurrentLabel.Image.Height
            End If
            Me.ribnumPosX.Value = Me.CurrentLabel.AttachMethodData.X
            Me.ribnumPosY.Value = Me.CurrentLabel.AttachMethodData.Y
        Else
            Me.ribtxtLabelText.Text = ""
            Me.ribbutAreaForeColorImage.SmallImage = Nothing
            Me.ribbutAreaBackColorImage.SmallImage = Nothing
            Me.ribbutAreaBackColor2Image.SmallImage = Nothing
            Me.riblblAreaBack2Color.Text = ""
            Me.riblblAreaBackColor.Text = ""
            Me.riblblAreaForeColor.Text = ""
            ' Without a label, the fields show placeholders: a 32x32 image size and the corner at
            ' the X maximum and Y minimum as position.
            Me.ribnumImageWidth.Value = 32
            Me.ribnumImageHeight.Value = 32
            Me.ribnumPosX.Value = Me.ribnumPosX.Maximum
            Me.ribnumPosY.Value = Me.ribnumPosY.Minimum
        End If

        '................................ Bereich "Form"................................................................................
        'Formen, Position und Größe
        If Me.CurrentShape IsNot Nothing Then

            Me.ribnumShapePosX.Value = Me.CurrentShape.NearExtent
            ' Size is the span between the extents, computed in Decimal to match the numeric
            ' fields; a zone from 45 to 55 shows width 10.
            Me.ribnumShapeSizeX.Value = CDec(Me.CurrentShape.FarExtent) - CDec(Me.CurrentShape.NearExtent)
            Me.ribnumShapePosY.Value = Me.CurrentShape.LowerExtent
            Me.ribnumShapeSizeY.Value = CDec(Me.CurrentShape.UpperExtent) - CDec(Me.CurrentShape.LowerExtent)

            'Form
            Select Case Me.CurrentShape.Shape
                Case Is = AlarmZoneShapeEnum.Ellipse
                    Me.ribtogShapeCircle.Pressed = True
                Case Is = AlarmZoneShapeEnum.Rectangle
                    Me.ribtogShapeCircle1.Pressed = True
                Case Is = AlarmZoneShapeEnum.Polygon
                    Me.ribtogShapeTriangle.Pressed = True
            End Select

            'Schraffur und Farbe
            Me.ribbutAreaHatchPicture.SmallImage = ControlTools.GetStyleHatchAndColorImage(Me.CurrentShape.PatternStyle, Me.CurrentShape.BackColor, 16, 16, True, Me.CurrentShape.ForeColor)
            Me.ribbutAreaHatchPicture.LargeImage = ControlTools.GetStyleHatchAndColorImage(Me.CurrentShape.PatternStyle, Me.CurrentShape.BackColor, 32, 32, True, Me.CurrentShape.ForeColor)
            Me.ribchkAreaApplyHatch.Checked = Me.CurrentShape.PatternVisible
            Me.ribbutShapeBackColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentShape.BackColor, 16, 16, False)
            Me.ribbutShapeBackColorImage.LargeImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentShape.BackColor, 32, 32, False)
            Me.ribbutShapeForeColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentShape.ForeColor, 16, 16, False)
            Me.ribbutShapeForeColorImage.LargeImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Me.CurrentShape.ForeColor, 32, 32, False)
            Me.ribbutShapeBackColorImage.Text = RGBColor.FindNameOfColor(Me.CurrentShape.BackColor, False)
            Me.ribbutShapeForeColorImage.Text = RGBColor.FindNameOfColor(Me.CurrentShape.ForeColor, False)

        Else
            ' Without a shape, the fields reuse the label position bounds and show zero size, the
            ' rectangle type and dark-gray previews.
            Me.ribnumShapePosX.Value = Me.ribnumPosX.Maximum
            Me.ribnumShapeSizeX.Value = 0
            Me.ribnumShapePosY.Value = Me.ribnumPosY.Minimum
            Me.ribnumShapeSizeY.Value = 0
            Me.ribtogShapeCircle1.Pressed = True
            Me.ribbutShapeBackColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 16, 16, False)
            Me.ribbutShapeBackColorImage.LargeImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 32, 32, False)
            Me.ribbutShapeForeColorImage.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 16, 16, False)
            Me.ribbutShapeForeColorImage.LargeImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 32, 32, False)
            Me.ribbutAreaHatchPicture.SmallImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 16, 16, False)
            Me.ribbutAreaHatchPicture.LargeImage = ControlTools.GetStyleHatchAndColorImage(HatchStyleEnum.None, Color.DarkGray, 32, 32, False)
            Me.ribbutShapeBackColorImage.Text = ""
            Me.ribbutShapeForeColorImage.Text = ""

        End If
        Me.InternalCall = False
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' Enables controls from the current selection. Label groups and tool buttons need a selected
    ''' label, image sizing and removal need a label with an image, and zone ordering needs at least
    ''' two zones.
    ''' </summary>
    Private Sub RefreshStatus()

        MyBase.RefreshStatus()
        Dim LabelSelected As Boolean = (Me.CurrentLabel IsNot Nothing)
        Dim ImageLoaded As Boolean = LabelSelected AndAlso Not (Me.CurrentLabel.Image Is Nothing)

        Me.ribgrpLabelSelectedLabel.Enabled = LabelSelected
        Me.ribgrpLabelsSelection.Enabled = LabelSelected
        Me.ribgrpImageSize.Enabled = ImageLoaded
        Me.ribbutLabelImageRemove.Enabled = ImageLoaded
        Me.ribbutLabelImageRemove1.Enabled = ImageLoaded
        ' With the ratio locked, height is derived from width in the size handler, so it cannot be
        ' edited directly.
        Me.ribnumImageHeight.Enabled = Not Me.ribchkLockImageRatio.Checked


        'Logic for the Areas
        Me.ribbutShapeMoveToFront.Enabled = Me.Alarms.Count > 1
        Me.ribbutShapeMoveToBack.Enabled = Me.Alarms.Count > 1

        'Linkage to the Tools
        Me.ribbutIconEditor.Enabled = LabelSelected
        Me.ribbutLabelCCLogo.Enabled = LabelSelected
        Me.ribbutLabelPRGLogo.Enabled = LabelSelected
    End Sub

    ''' <summary>
    ''' The combo order matches the collection, so the selected index is used directly for both the
    ''' label and its index.
    ''' </summary>
    Private Sub ribcmbLabelSelectLabel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbLabelSelectLabel.SelectedIndexChanged
        If Me.InternalCall Then Return
        Me.CurrentLabel = Me.Labels.LabelsCollection(Me.ribcmbLabelSelectLabel.SelectedIndex)
        Me.CurrentLabelIndex = Me.ribcmbLabelSelectLabel.SelectedIndex
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Handles TextChanged, so the label text follows every keystroke and RefreshControls rebuilds
    ''' the list to show the new name.
    ''' </summary>
    Private Sub ribtxtLabelText_ChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribtxtLabelText.TextChanged
        If Me.InternalCall Then Return
        Me.CurrentLabel.Text = Me.ribtxtLabelText.Text
        RefreshControls()
    End Sub

    ''' <summary>
    ''' After removal the index is set to -1, which RefreshControls turns into the last remaining
    ''' label.
    ''' </summary>
    Private Sub ribbutLabelsDeleteCurrent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutLabelsDeleteCurrent.Click
        Me.Labels.LabelsCollection.Remove(Me.CurrentLabel)
        Me.CurrentLabel = Nothing
        Me.CurrentLabelIndex = -1
        RefreshControls()
    End Sub

    Private Sub ribbutLabelDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutLabelDeleteAll.Click
        Me.Labels.LabelsCollection.RemoveAll()
        Me.CurrentLabel = Nothing
        Me.CurrentLabelIndex = -1
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The color editor opens with the label's current color. Whatever color it holds after
    ''' ShowDialog returns is written back, without checking the dialog result.
    ''' </summary>
    Private Sub ribbutAreaForeColorEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutAreaForeColorEditor.Click
        If Me.InternalCall Then Return
        Dim ACE As New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(CType(0, KnownColor), "", False)
        ACE.Color = Me.CurrentLabel.Style.ForeColor
        ACE.ShowDialog()
        Me.CurrentLabel.Style.ForeColor = ACE.Color
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Same pattern as the foreground editor, applied to the label's first background color.
    ''' </summary>
    Private Sub ribbutAreaBackColorEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutAreaBackColorEditor.Click
        If Me.InternalCall Then Return
        Dim ACE As New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(CType(0, KnownColor), "", False)
        ACE.Color = Me.CurrentLabel.Style.BackColor
        ACE.ShowDialog()
        Me.CurrentLabel.Style.BackColor = ACE.Color
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Same pattern, applied to the label's second background color.
    ''' </summary>
    Private Sub ribbutAreaBackColor2Editor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutAreaBackColor2Editor.Click
        If Me.InternalCall Then Return
        Dim ACE As New Elribex.Foundation.Controls.COne.Editors.KnownColorEditor(CType(0, KnownColor), "", False)
        ACE.Color = Me.CurrentLabel.Style.BackColor2
        ACE.ShowDialog()
        Me.CurrentLabel.Style.BackColor2 = ACE.Color
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Handles both the font name and the size field. The label's font is rebuilt from both each
    ''' time, in points and always in regular style, so any bold or italic setting of the label is
    ''' replaced.
    ''' </summary>
    Private Sub ribfonLegend_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribfonLegend.SelectedIndexChanged, ribnumLegendFontSize.ValueChanged
        If Me.InternalCall Then Return
        With Me.CurrentLabel.Style
            .Font = New System.Drawing.Font(Me.ribfonLegend.Text, Me.ribnumLegendFontSize.Value, FontStyle.Regular)
            RefreshControls()
        End With
    End Sub

    ''' <summary>
    ''' Puts a 500-pixel rendering of the logo on the selected label.
    ''' </summary>
    Private Sub ribbutLabelCCLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutLabelCCLogo.Click
        Dim Settings As New BitmapGenerationSettings(PredefinedColorThemeNames.Preset)
        Settings.Height = 500
        Settings.Width = 500
        Me.NewImageToCurrentLabel(ElribexLogo.GetDesignedBMP_ElribexLogo(500))

    End Sub

    ''' <summary>
    ''' Reuses the bitmap made from the first form's icon in InitializeControl, so the label and the
    ''' button share the same image object.
    ''' </summary>
    Private Sub ribbutLabelPRGLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutLabelPRGLogo.Click
        Me.NewImageToCurrentLabel(Me.ribbutLabelPRGLogo.SmallImage)

    End Sub

    ''' <summary>
    ''' Offers PNG files first and all files second. Any exception while loading is swallowed by the
    ''' empty Catch, and the label then keeps its current image.
    ''' </summary>
    Private Sub ribbutLabelLoadImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim File As OpenFileDialog = New OpenFileDialog
        Dim FileToLoad As String = ""


        With File
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".png"
            .Filter = "Bild (*.png)|*.png|alle Dateien (*.*)|**.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()

            Try
                Me.NewImageToCurrentLabel(Image.FromFile(.FileName))
            Catch
            End Try

            RefreshControls()
        End With
    End Sub

    ''' <summary>
    ''' Both remove buttons clear the image through the same path, so the status refresh disables
    ''' the size controls.
    ''' </summary>
    Private Sub ribbutLabelImageRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutLabelImageRemove.Click, ribbutLabelImageRemove1.Click
        Me.NewImageToCurrentLabel(Nothing)
    End Sub

    ''' <summary>
    ''' Does nothing when the clipboard holds no image.
    ''' </summary>
    Private Sub ribbutInsertImageFromClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutInsertImageFromClipboard.Click
        If Clipboard.ContainsImage Then
            Me.NewImageToCurrentLabel(Clipboard.GetImage)

        End If
    End Sub

    ''' <summary>
    ''' Sets the image and stores the image itself in its own Tag as the unscaled original that
    ''' resizing and resetting read. A Nothing image clears the label's image. Width and height
    ''' trigger a resize only when both are nonzero.
    ''' </summary>
    Private Sub NewImageToCurrentLabel(ByVal Image As Image, Optional width As Integer = 0, Optional height As Integer = 0)
        Me.CurrentLabel.Image = Image
        If Image IsNot Nothing Then Me.CurrentLabel.Image.Tag = Image
        If width <> 0 AndAlso height <> 0 Then ResizeImage(width, height)
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Puts the original from Tag back on the label. For an image that was never resized, Tag is
    ''' the image itself, so nothing changes.
    ''' </summary>
    Private Sub ribbutResetImageSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutResetImageSize.Click
        Me.CurrentLabel.Image = Me.CurrentLabel.Image.Tag
    End Sub

    ''' <summary>
    ''' Handles both size fields. With the ratio locked, height is recomputed from width using the
    ''' original's proportions: a 200x100 original gives factor 0.5, so width 80 sets height 40.
    ''' InternalCall is raised meanwhile, so the height change does not re-enter this handler.
    ''' </summary>
    Private Sub ribnumImageWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribnumImageWidth.ValueChanged, ribnumImageHeight.ValueChanged
        If Me.InternalCall Then Return
        If Me.ribchkLockImageRatio.Checked Then
            Dim B As Bitmap = CType(Me.CurrentLabel.Image.Tag, Bitmap)
            Dim F As Double = B.Height / B.Width
            Me.InternalCall = True
            Me.ribnumImageHeight.Value = F * Me.ribnumImageWidth.Value
            Me.InternalCall = False
        End If
        ' The Decimal field values are converted to Integer for the resize.
        ResizeImage(Me.ribnumImageWidth.Value, Me.ribnumImageHeight.Value)
    End Sub

    ''' <summary>
    ''' Returns at once while InternalCall is True. It always scales from the original in Tag, never
    ''' from the previous result, so repeated resizes do not compound quality loss; the new bitmap
    ''' gets the same Tag so later resizes still find the original. A width or height of zero makes
    ''' the Bitmap constructor throw.
    ''' </summary>
    Private Sub ResizeImage(Width As Integer, Height As Integer)
        If Me.InternalCall Then Return
        Dim B As Bitmap = New Bitmap(Width, Height)
        Dim G As Graphics = Graphics.FromImage(B)
        Dim BO As Bitmap = CType(Me.CurrentLabel.Image.Tag, Bitmap)
        G.DrawImage(BO, 0, 0, Width, Height)
        G.Dispose()
        Dim Previous As Image = Me.CurrentLabel.Image
        Me.CurrentLabel.Image = B
        Me.CurrentLabel.Image.Tag = BO
        If Previous Is ResizedImage Then Previous.Dispose()
        ResizedImage = B

    End Sub

    ''' <summary>
    ''' Both position fields write the anchor together, in the label's data coordinates.
    ''' </summary>
    Private Sub ribnumPosX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribnumPosX.ValueChanged, ribnumPosY.ValueChanged
        If Me.InternalCall Then Return
        Me.CurrentLabel.AttachMethodData.X = Me.ribnumPosX.Value
        Me.CurrentLabel.AttachMethodData.Y = Me.ribnumPosY.Value
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Removes every alarm zone of the copy, including zones the chart already had before the
    ''' dialog opened.
    ''' </summary>
    Private Sub ribbutSpapeDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutSpapeDeleteAll.Click
        Me.Alarms.Clear()
        Me.CurrentShape = Nothing
        RefreshControls()
    End Sub

    ''' <summary>
    ''' A new shape is a rectangle centered on the axes, reaching one twentieth of each axis range
    ''' to either side. With an X axis from 0 to 100, Dx is 5 and the zone spans 45 to 55.
    ''' </summary>
    Private Sub ribbutNewShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutNewShape.Click
        Dim X As Double = (Me.chtChart.ChartArea.AxisX.Max + Me.chtChart.ChartArea.AxisX.Min) / 2
        Dim Y As Double = (Me.chtChart.ChartArea.AxisY.Max + Me.chtChart.ChartArea.AxisY.Min) / 2
        Dim Dx As Double = (Me.chtChart.ChartArea.AxisX.Max - Me.chtChart.ChartArea.AxisX.Min) / 20
        Dim Dy As Double = (Me.chtChart.ChartArea.AxisY.Max - Me.chtChart.ChartArea.AxisY.Min) / 20
        Dim az As AlarmZone = Alarms.AddNewZone()
        az.Shape = AlarmZoneShapeEnum.Rectangle
        az.FarExtent = X + Dx
        az.NearExtent = X - Dx
        az.MinHeight = 10
        az.MinWidth = 10
        az.PatternVisible = True
        az.UpperExtent = Y + Dy
        az.LowerExtent = Y - Dy
        az.Visible = True
        az.PatternStyle = Drawing2D.HatchStyle.Cross
        ' Fixed polygon points are set up front, so switching the shape type to Polygon has an
        ' outline to draw.
        az.PolygonData.SeriesIndex = 1
        az.PolygonData.PointData.Add(New PointF(5.0F, 5.0F))
        az.PolygonData.PointData.Add(New PointF(10.0F, 10.0F))
        az.PolygonData.PointData.Add(New PointF(-20.0F, -10.0F))
        az.PolygonData.PointData.Add(New PointF(0F, -5.0F))
        az.PolygonData.PolygonSource = PolygonSourceEnum.FixedPointCollection
        Me.CurrentShape = az
        RefreshControls()

    End Sub

    ''' <summary>
    ''' All four fields are written together: the corner comes from the position fields, and the far
    ''' and upper extents are the corner plus the size. The ribbon is not refreshed here.
    ''' </summary>
    Private Sub ribnumShapePosX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribnumShapePosX.ValueChanged, ribnumShapePosY.ValueChanged, ribnumShapeSizeX.ValueChanged, ribnumShapeSizeY.ValueChanged
        If Me.InternalCall Then Return
        If Me.CurrentShape Is Nothing Then Return
        With Me.CurrentShape
            .NearExtent = Me.ribnumShapePosX.Value
            .LowerExtent = Me.ribnumShapePosY.Value
            .FarExtent = .NearExtent + Me.ribnumShapeSizeX.Value
            .UpperExtent = .LowerExtent + Me.ribnumShapeSizeY.Value
        End With


    End Sub

    ''' <summary>
    ''' Reads which of the three shape toggles is pressed and sets the matching zone type; when none
    ''' is pressed, the type stays unchanged.
    ''' </summary>
    Private Sub ribtogShapeCircle1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribtogShapeCircle1.PressedButtonChanged
        If Me.InternalCall Then Return
        If Me.ribtogShapeCircle.Pressed Then
            Me.CurrentShape.Shape = AlarmZoneShapeEnum.Ellipse
        ElseIf Me.ribtogShapeCircle1.Pressed Then
            Me.CurrentShape.Shape = AlarmZoneShapeEnum.Rectangle
        ElseIf Me.ribtogShapeTriangle.Pressed Then
            Me.CurrentShape.Shape = AlarmZoneShapeEnum.Polygon
        End If

        RefreshControls()
    End Sub

    Private Sub ribchkAreaApplyHatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribchkAreaApplyHatch.CheckedChanged
        If Me.InternalCall Then Return
        Me.CurrentShape.PatternVisible = Me.ribchkAreaApplyHatch.Checked
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The hatch editor starts from the zone's current pattern, and its chosen hatch is applied
    ''' after the dialog closes.
    ''' </summary>
    Private Sub ribbutAreaHatchEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutAreaHatchEditor.Click
        Dim HE As Editors.HatchEditor = New Editors.HatchEditor(Me.CurrentShape.PatternStyle, "")
        HE.ShowDialog()
        Me.CurrentShape.PatternStyle = HE.Hatch.Value
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The zone color editors follow the label color pattern: open with the current color and write
    ''' back whatever the editor holds afterwards.
    ''' </summary>
    Private Sub ribbutShapeForeColorEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutShapeForeColorEditor.Click
        Dim AE As Editors.KnownColorEditor = New Editors.KnownColorEditor(CType(0, KnownColor), "", False)
        AE.Color = Me.CurrentShape.ForeColor
        AE.ShowDialog()
        Me.CurrentShape.ForeColor = AE.Color
        RefreshControls()
    End Sub

    Private Sub ribbutShapeBackColorEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutShapeBackColorEditor.Click
        Dim AE As Editors.KnownColorEditor = New Editors.KnownColorEditor(CType(0, KnownColor), "", False)
        AE.Color = Me.CurrentShape.BackColor
        AE.ShowDialog()
        Me.CurrentShape.BackColor = AE.Color
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Shared by both ordering buttons. Front inserts at index 0, and back inserts at the last
    ''' index computed before removal (with three zones that is 2, which is the end once the zone is
    ''' removed). The zone is copied to a temporary, removed and re-created at the target position,
    ''' so CurrentShape then refers to the new zone object.
    ''' </summary>
    Private Sub ribbutShapeMoveToBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutShapeMoveToBack.Click, ribbutShapeMoveToFront.Click
        If Me.CurrentShape Is Nothing Then Return
        Dim Index = 0
        If CType(sender, C1.Win.Ribbon.RibbonButton) Is Me.ribbutShapeMoveToBack Then Index = Me.Alarms.Count - 1
        Dim tmpShape = New AlarmZone
        CopyAlarmZone(Me.CurrentShape, tmpShape)
        Me.Alarms.Remove(Me.CurrentShape)
        Me.CurrentShape = Me.Alarms.InsertNewZone(Index)
        CopyAlarmZone(tmpShape, Me.CurrentShape)
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Copies only the listed appearance and extent properties; polygon point data is not among
    ''' them.
    ''' </summary>
    Private Sub CopyAlarmZone(Source As AlarmZone, Destination As AlarmZone)
        With Destination
            .Shape = Source.Shape
            .BackColor = Source.BackColor
            .FarExtent = Source.FarExtent
            .ForeColor = Source.ForeColor
            .GroupIndex = Source.GroupIndex
            .LowerExtent = Source.LowerExtent
            .MinHeight = Source.MinHeight
            .MinWidth = Source.MinWidth
            .NearExtent = Source.NearExtent
            .PatternStyle = Source.PatternStyle
            .PatternVisible = Source.PatternVisible
            .UpperExtent = Source.UpperExtent
            .Visible = Source.Visible
        End With

    End Sub

    ''' <summary>
    ''' The wait message shows the user the steps and is hidden once the editor has been created.
    ''' After the modal editor closes, whatever image the clipboard then holds goes to the selected
    ''' label, even one copied before the editor opened.
    ''' </summary>
    Private Sub ribbutIconEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutIconEditor.Click
        ShowWaitMessage("Der Icon-Editor wird geladen." & vbCrLf &
                        "1. Gestalten Sie das Icon." & vbCrLf &
                        "2. Kopieren das Icon als Bild in die Zwischenablage" & vbCrLf &
                        "3. Schließen Sie den Editor", -1, False)

        Dim IE As New BitmapEnhancedEditor
        HideWaitMessage()
        IE.ShowDialog()

        If Clipboard.ContainsImage Then
            Me.NewImageToCurrentLabel(Clipboard.GetImage)

        End If

    End Sub

    ''' <summary>
    ''' Every command key goes to ProcessSpecialKeys, whose result decides whether the key counts as
    ''' handled; MyBase.ProcessCmdKey is not called here.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As Message, ByVal KeyData As Keys) As Boolean
        Return ProcessSpecialKeys(Message, KeyData)
    End Function


End Class
