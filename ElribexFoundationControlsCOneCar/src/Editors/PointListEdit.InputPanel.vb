' Rebuilds the whole point-list editor inside the InputPanel inppanPointList from the form's
' current state. It lays out, in order, the list name and remark, then the WGS84 georeference of
' the origin with the compass direction of the x axis, then one row of edit controls per
' calculation point, grouped by the keys of GroupNames. Editable controls and buttons are wired to
' shared handlers such as ValueChanged, Hitter, DeletePoint, MovePointUp and MovePointDown, and
' each per-point control carries its point in Tag. When noRibbon is set, plain add, cancel, apply,
' save and load buttons are appended at the bottom. RefreshControls runs last, once every item
' exists.
Imports Elribex.Foundation.Basics.Config
Imports Elribex.Foundation.Geometry.ThreeD.Class
Imports Elribex.Foundation.Geometry.TwoD.Structures
Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Elribex.Foundation.Basics.Math
Imports Elribex.Foundation.Drawing.Colors
Imports Elribex.Foundation.Cartographics

Namespace Editors
    Partial Public Class PointListEdit
        Inherits ccBaseRibbonForm


#Region " Privates "


#Region " Methods "


    ''' <summary>
    ''' Discards every panel item and recreates them in a fixed order. Items are placed by their
    ''' Break settings in the order they are added, so moving an Add call changes the layout. The
    ''' controls only show values read at build time, so the fields they read must be current before
    ''' this runs.
    ''' </summary>
    Private Sub ReBuildControls()
        ' Set before any control is created or any handler attached, and not reset in this method,
        ' so it stays True while the new controls get their initial values and through
        ' RefreshControls.
        InternalCall = True
        Dim PointCount As Integer = 0 'notwendig für die Bezeichnung der Controls
        Dim W As Integer = 73 'Breite von Labeln und Textboxen

        'alle Controls löschen
        inppanPointList.Items.Clear()

        'panel neu bauen
        Dim inpgrpListName As New C1.Win.C1InputPanel.InputGroupHeader

        ' A group header opens a titled section; the items added after it belong to that section
        ' until the next header is added.
        With inpgrpListName
            .Name = "grpListName"
            .Text = "Verwaltung der Liste"
        End With
        inppanPointList.Items.Add(inpgrpListName)

        'Namen der Liste
        Dim inplblListName As New C1.Win.C1InputPanel.InputLabel

        With inplblListName
            .Name = "lblListName"
            .Text = " Name "
            .Width = W
            .Height = 20
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            ' Break None keeps the following text box on the same line as this caption.
            .Break = C1.Win.C1InputPanel.BreakType.None
        End With
        inppanPointList.Items.Add(inplblListName)
        SetToolTip(inplblListName, "Name der Liste (Maximal 12 Zeichen)")

        ' txtListName is a form field, not a local, so the same control instance is re-added after
        ' the panel is cleared. Its Text is overwritten from _ListName on every rebuild, which
        ' drops any typing that was not stored in _ListName first.
        With txtListName
            .Name = "inptxtListName"
            ' With W = 73 this is 2*73+5 = 151 pixels.
            .Width = 2 * W + 5
            ' Matches the 12-character limit stated in the caption's tooltip.
            .MaxLength = 12
            .Break = C1.Win.C1InputPanel.BreakType.Row
            .Text = _ListName
        End With
        inppanPointList.Items.Add(txtListName)
        ' Passing the caption label instead of a text is the pattern used for every input that has
        ' a caption of its own.
        SetToolTip(txtListName, inplblListName)

        'Bemerkung zur Liste
        Dim inplblRemark As New C1.Win.C1InputPanel.InputLabel

        With inplblRemark
            .Name = "lblRemark"
            .Text = " Bemerkung"
            .Width = W
            .Height = 20
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            .Break = C1.Win.C1InputPanel.BreakType.None
        End With
        inppanPointList.Items.Add(inplblRemark)
        SetToolTip(inplblRemark, "Bemerkung zu der Liste")

        ' Also a form field reused across rebuilds, 5*73+5 = 370 pixels wide. Multiline lets the
        ' remark hold line breaks, and its Text is reset from _ListComment each time.
        With txtRemark
            .Name = "inptxtRemark"
            .Width = 5 * W + 5
            .Multiline = True
            .Text = _ListComment
        End With
        inppanPointList.Items.Add(txtRemark)
        SetToolTip(txtRemark, inplblRemark)

        'Georeferenzierung
        Dim inpgrpGeoRefName As New C1.Win.C1InputPanel.InputGroupHeader

        ' Everything under this header describes where the local origin lies on the globe and how
        ' the local axes are turned.
        With inpgrpGeoRefName
            .Name = "grpGeoRefName"
            .Text = "Georeferenzierung des Nullpunkts (WGS84), Himmelsrichtung der X-Achse"
        End With
        inppanPointList.Items.Add(inpgrpGeoRefName)

        'Länge
        Dim inplblLongitudeName As New C1.Win.C1InputPanel.InputLabel

        With inplblLongitudeName
            .Name = "lblLongitudeName"
            .Text = " Länge "
            .Width = W
            .Height = 20
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            ' Column break, so the numeric box follows in the next column of the same line.
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        SetToolTip(inplblLongitudeName, "geographische Länge des Nullpunktes in WGS84")
        inppanPointList.Items.Add(inplblLongitudeName)

        Dim inpnumLongitudeName As New C1.Win.C1InputPanel.InputNumericBox

        ' The longitude box is fed from the x of the WGS84 reference point, and the latitude box
        ' below from its y.
        With inpnumLongitudeName
            .Name = "numLongitudeName"
            .Width = 2 * W
            ' Here and on every numeric box below, CurrencySymbol is set to a unit sign: ° for
            ' angles and m for metres.
            .CurrencySymbol = "°"
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
            ' Five decimal places of a degree is about one metre of latitude on the ground.
            .DecimalPlaces = 5
            .Minimum = -180
            .Maximum = 180
            ' One spin step of 0.001° moves the latitude by roughly 111 metres.
            .Increment = 0.001D
            .Break = C1.Win.C1InputPanel.BreakType.Column
            .Value = GeoReference.GeoReferenceGEOWGS84.Point.x
            ' The same _GeoreferenceReadOnly flag locks all three georeference boxes, while the
            ' marker button further on stays clickable.
            .ReadOnly = _GeoreferenceReadOnly
        End With
        inppanPointList.Items.Add(inpnumLongitudeName)
        SetToolTip(inpnumLongitudeName, inplblLongitudeName)
        ' The handler is attached only after Value has been assigned, so setting the initial value
        ' does not run ValueChanged. Every box below follows the same order.
        AddHandler inpnumLongitudeName.ValueChanged, AddressOf ValueChanged
        'Breite
        Dim inplblLatitudeName As New C1.Win.C1InputPanel.InputLabel

        With inplblLatitudeName
            .Name = "lblLatitudeName"
            .Text = " Breite "
            .Height = 20
            ' Uses floating division: 73/2 = 36.5, plus 10 gives 46.5 before it is stored in
            ' Width.
            .Width = W / 2 + 10
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        SetToolTip(inplblLatitudeName, "geographische Breite des Nullpunktes in WGS84")
        inppanPointList.Items.Add(inplblLatitudeName)

        Dim inpnumLatitudeName As New C1.Win.C1InputPanel.InputNumericBox

        With inpnumLatitudeName
            .Name = "numLatitudeName"
            .Width = 2 * W
            .CurrencySymbol = "°"
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
            .Increment = 0.001D
            .DecimalPlaces = 5
            ' Latitude spans the full -90 to 90 degrees, including southern latitudes.
            .Minimum = -90
            .Maximum = 90
            ' Group break ends the longitude/latitude line, so the direction caption starts a new
            ' line.
            .Break = C1.Win.C1InputPanel.BreakType.Group
            .Value = GeoReference.GeoReferenceGEOWGS84.Point.y
            .ReadOnly = _GeoreferenceReadOnly
        End With
        inppanPointList.Items.Add(inpnumLatitudeName)
        SetToolTip(inpnumLatitudeName, inplblLatitudeName)
        AddHandler inpnumLatitudeName.ValueChanged, AddressOf ValueChanged

        'Himmelsrichtung der x-Achse:
        Dim inplblCardinalDirectionName As New C1.Win.C1InputPanel.InputLabel

        With inplblCardinalDirectionName
            .Name = "lblCardinalDirectionName"
            .Text = "Himmelsrichtung der X-Achse"
            .Width = 155
            .Height = 20
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With

        ' Worked case from the tip text: with 90°, local x points east and local y points north.
        SetToolTip(inplblCardinalDirectionName,
                   "Orientierung der X-Achse als Himmelsrichtung (90° ---> die x-Achse zeigt nach Osten, " +
                   "die y-Achse ist Norden)")
        inppanPointList.Items.Add(inplblCardinalDirectionName)

        Dim inpnumCardinalDirection As New C1.Win.C1InputPanel.InputNumericBox
        ' Accepts 0 to 360 inclusive; one spin step adds 10, so 90 becomes 100, and one decimal
        ' allows values such as 92.5.
        With inpnumCardinalDirection
            .Name = "numCardinalDirection"
            .Width = 64
            .CurrencySymbol = "°"
            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
            .Increment = 10
            .DecimalPlaces = 1
            .Minimum = 0
            .Maximum = 360
            ' Read from GeoReference.CardinalDirection at build time, like the two coordinates
            ' above.
            .Value = GeoReference.CardinalDirection
            .Break = C1.Win.C1InputPanel.BreakType.Column
            .ReadOnly = _GeoreferenceReadOnly
        End With

        inppanPointList.Items.Add(inpnumCardinalDirection)
        SetToolTip(inpnumCardinalDirection, inplblCardinalDirectionName)
        ' All three georeference boxes share ValueChanged with the point controls. Their distinct
        ' Names numLongitudeName, numLatitudeName and numCardinalDirection are what separate them
        ' from each other.
        AddHandler inpnumCardinalDirection.ValueChanged, AddressOf ValueChanged

        'Position des Punktes, der als Georeferenz dient, in Open Street Map ansehen 
        Dim inplblHitterGeo2 As New C1.Win.C1InputPanel.InputLabel

        With inplblHitterGeo2
            .Name = "lblHitterGeo2"
            .Text = " Marker in OpenStreetMap-Karte"
            .Width = 2 * W + 22
            .Height = 20
            .VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With

        inppanPointList.Items.Add(inplblHitterGeo2)

        ' Unlike the per-point marker buttons, this one gets no Tag, which is the visible
        ' difference between them when both reach the shared Hitter handler.
        Dim inpbutHitterGeo As New C1.Win.C1InputPanel.InputButton
        With inpbutHitterGeo
            .Name = "butHitterGeo"
            .Width = 24
            .Height = 24
            .Break = C1.Win.C1InputPanel.BreakType.Group
            .Image = My.Resources.Marker_L
            .ImageSize = New System.Drawing.Size(24, 24)
            .ImageScaling = C1.Win.C1InputPanel.InputImageScaling.Stretch
            ' The asterisk text is set in addition to the stretched 24×24 marker image.
            .Text = "*"
        End With

        inppanPointList.Items.Add(inpbutHitterGeo)
        SetToolTip(inpbutHitterGeo, "Klicken, um den Punkt der Georeferenzierung in der OpenStreetMap Karte als Marker anzuzeigen")

        ' The same Hitter method also serves every per-point marker button added in the loop
        ' below.
        AddHandler inpbutHitterGeo.Click, AddressOf Hitter

        ' Punktliste
        Dim inpgrpPointList As New C1.Win.C1InputPanel.InputGroupHeader
        ' Caption row for the point table. Its five text captions use width W, matching the width
        ' of the five per-point input columns.
        With inpgrpPointList
            .Text = "Punkte"
        End With
        inppanPointList.Items.Add(inpgrpPointList)
        'Name PL
        Dim inplblPointListName As New C1.Win.C1InputPanel.InputLabel

        ' These captions get no Name, unlike most other items; only lblHitter in this row is
        ' named.
        With inplblPointListName
            .Text = " Name"
            .Width = W
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        inppanPointList.Items.Add(inplblPointListName)
        'x PL
        Dim inplblPointListX As New C1.Win.C1InputPanel.InputLabel

        With inplblPointListX
            .Text = " x-Koordinate"
            .Width = W
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        inppanPointList.Items.Add(inplblPointListX)
        'y PL
        Dim inplblPointListY As New C1.Win.C1InputPanel.InputLabel

        With inplblPointListY
            .Text = " y-Koordinate"
            .Width = W
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        inppanPointList.Items.Add(inplblPointListY)
        'z PL
        Dim inplblPointListZ As New C1.Win.C1InputPanel.InputLabel

        With inplblPointListZ
            .Text = " z-Koordinate"
            .Width = W
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        inppanPointList.Items.Add(inplblPointListZ)
        'Geländehöhe PL
        Dim inplblPointListH As New C1.Win.C1InputPanel.InputLabel

        With inplblPointListH
            .Text = " Geländehöhe"
            .Width = W
            .Break = C1.Win.C1InputPanel.BreakType.Column
        End With
        inppanPointList.Items.Add(inplblPointListH)
        'Hitter PL
        Dim inplblHitter As New C1.Win.C1InputPanel.InputLabel

        ' A blank, narrow, named label with a Group break, so the caption line ends here and the
        ' first point row starts on a new line.
        With inplblHitter
            .Name = "lblHitter"
            .Text = " "
            .Width = 10
            .Break = C1.Win.C1InputPanel.BreakType.Group
        End With
        inppanPointList.Items.Add(inplblHitter)


        ' PointCount is the running index of the rows actually shown, counted across all groups.
        ' It supplies the numeric suffix of each control Name and decides which move buttons are
        ' disabled.
        PointCount = 0

        ' Groups appear in the order of GroupNames.Keys, and each key's value is used as that
        ' group's collapsed state.
        For Each GroupName As String In GroupNames.Keys
            'Gruppennamen anzeigen, es sei denn, der Gruppenname ist ""
            If GroupName <> "" Then
                ' A group with an empty name gets no header and no add button, so its points
                ' follow directly under whatever was added before.
                Dim inpgrpGroupName As New C1.Win.C1InputPanel.InputGroupHeader

                With inpgrpGroupName
                    ' The test uses the size of the whole list, not of this group. With 101 points
                    ' in total, every named group header gets the suffix even if the group holds
                    ' only 3 points.
                    If _PointList.Count > 100 Then
                        .Text = GroupName + "(zu viele Punkte, um sie darzustellen)"
                    Else
                        .Text = GroupName
                    End If
                    .Collapsible = True
                    ' Restores the collapse state kept in GroupNames, so a rebuild keeps groups
                    ' opened or closed as the user left them.
                    .Collapsed = GroupNames.Item(GroupName)
                    .Name = "inpgrp" + GroupName
                    ' The group name travels in Tag, so GroupCollapsedChanged and the add button's
                    ' handler get it from the sender rather than by cutting up the Name.
                    .Tag = GroupName
                End With

                ' Attached after Collapsed has been set, so the initial state does not raise the
                ' handler.
                AddHandler inpgrpGroupName.CollapsedChanged, AddressOf GroupCollapsedChanged
                inppanPointList.Items.Add(inpgrpGroupName)

                'für jede Gruppe die Möglichkeit geben, einen neuen Punkt hinzuzufügen
                Dim InpButAddGroupPoint As New C1.Win.C1InputPanel.InputButton

                With InpButAddGroupPoint
                    .Name = "inpbutAdd" + GroupName
                    .Text = "Punkt zur Gruppe hinzufügen"
                    .Break = C1.Win.C1InputPanel.BreakType.Group
                    ' Each group's add button carries its group name in Tag, like the header.
                    .Tag = GroupName
                End With

                AddHandler InpButAddGroupPoint.Click, AddressOf inpbutAddGroupPoint_Click
                inppanPointList.Items.Add(InpButAddGroupPoint)
            End If

            ' Above 100 points no point rows are built at all, in any group; only headers and
            ' group buttons remain.
            If _PointList.Count <= 100 Then
                ' The full list is scanned once per group, so rows keep list order within a group.
                ' A point whose Groupname is not a key of GroupNames is never shown.
                For Each CalculationPoint As CalculationPoint In _PointList

                    If CalculationPoint.Groupname = GroupName Then
                        'Name des Punktes
                        Dim inpPtName As New C1.Win.C1InputPanel.InputTextBox
                        With inpPtName
                            ' Names run on across groups, for example inptxtName0 and inptxtName1
                            ' in the first group, then inptxtName2 in the next.
                            .Name = "inptxtName" & PointCount
                            .Width = W
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .Text = CalculationPoint.Name
                            ' Every control of a row carries the point object itself in Tag, so
                            ' the shared handlers can reach the point from the sender.
                            .Tag = CalculationPoint
                        End With
                        inppanPointList.Items.Add(inpPtName)
                        SetToolTip(inpPtName, "Name des Punktes")
                        AddHandler inpPtName.ChangeCommitted, AddressOf ValueChanged
                        ' Both TextChanged and ChangeCommitted route to ValueChanged, so the
                        ' handler can run on each keystroke and again when the edit is committed.
                        AddHandler inpPtName.TextChanged, AddressOf ValueChanged
                        AddHandler inpPtName.GotFocus, AddressOf PointControl_GotFocus
                        AddHandler inpPtName.LostFocus, AddressOf PointControl_LostFocus

                        'x-Koordinate des Punktes
                        Dim inpnumX As New C1.Win.C1InputPanel.InputNumericBox
                        With inpnumX
                            .Name = "inpnumX" & PointCount
                            .Width = W
                            .CurrencySymbol = "m"
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
                            ' Zero decimal places, so x is edited in whole metres.
                            .DecimalPlaces = 0
                            .Minimum = -20000
                            ' Read inside the With block, so it becomes 20000. It must stay after
                            ' the Minimum assignment, or it would read the box's previous minimum.
                            .Maximum = -.Minimum
                            ' Value is assigned after the range is set, so it is checked against
                            ' -20000 to 20000.
                            .Value = CalculationPoint.x
                            .Tag = CalculationPoint
                        End With

                        inppanPointList.Items.Add(inpnumX)
                        SetToolTip(inpnumX, "x-Koordinate des Punktes in Meter")
                        AddHandler inpnumX.ValueChanged, AddressOf ValueChanged
                        ' The numeric boxes pair ValueChanged with ChangeCommitted, so one edit
                        ' may reach ValueChanged twice.
                        AddHandler inpnumX.ChangeCommitted, AddressOf ValueChanged
                        AddHandler inpnumX.GotFocus, AddressOf PointControl_GotFocus
                        AddHandler inpnumX.LostFocus, AddressOf PointControl_LostFocus

                        'y-Koordinate des Punktes
                        Dim inpnumY As New C1.Win.C1InputPanel.InputNumericBox
                        With inpnumY
                            .Name = "inpnumY" & PointCount
                            .Width = W
                            .CurrencySymbol = "m"
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
                            .DecimalPlaces = 0
                            .Minimum = -20000
                            ' Same mirrored range as x: -20000 to 20000 whole metres.
                            .Maximum = -.Minimum
                            .Value = CalculationPoint.y
                            .Tag = CalculationPoint
                        End With

                        inppanPointList.Items.Add(inpnumY)
                        SetToolTip(inpnumY, "y-Koordinate des Punktes in Meter")
                        AddHandler inpnumY.ValueChanged, AddressOf ValueChanged
                        AddHandler inpnumY.ChangeCommitted, AddressOf ValueChanged
                        AddHandler inpnumY.GotFocus, AddressOf PointControl_GotFocus
                        AddHandler inpnumY.LostFocus, AddressOf PointControl_LostFocus

                        'z-Koordinate des Punktes
                        Dim inpnumZ As New C1.Win.C1InputPanel.InputNumericBox
                        With inpnumZ
                            .Name = "inpnumZ" & PointCount
                            .Width = W
                            .CurrencySymbol = "m"
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
                            ' z allows one decimal and only 0 to 3000 m, so no negative heights
                            ' can be entered here.
                            .DecimalPlaces = 1
                            .Minimum = 0
                            .Maximum = 3000
                            .Value = CalculationPoint.z
                            .Tag = CalculationPoint
                        End With

                        inppanPointList.Items.Add(inpnumZ)
                        SetToolTip(inpnumZ, "z-Koordinate des Punktes in Meter")
                        AddHandler inpnumZ.ValueChanged, AddressOf ValueChanged
                        AddHandler inpnumZ.ChangeCommitted, AddressOf ValueChanged
                        AddHandler inpnumZ.GotFocus, AddressOf PointControl_GotFocus
                        AddHandler inpnumZ.LostFocus, AddressOf PointControl_LostFocus

                        'Geländehöhe des Punktes
                        Dim inpnumH As New C1.Win.C1InputPanel.InputNumericBox

                        With inpnumH
                            .Name = "inpnumH" & PointCount
                            .Width = W
                            .CurrencySymbol = "m"
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .StandardFormat = C1.Win.C1InputPanel.InputNumberFormat.NoBuiltInFormat
                            .DecimalPlaces = 1
                            ' Ground height allows -500 to 1000 m, a narrower top than z.
                            .Minimum = -500
                            .Maximum = 1000
                            .Value = CalculationPoint.LocalGroundHeight
                            .Tag = CalculationPoint
                        End With

                        inppanPointList.Items.Add(inpnumH)
                        SetToolTip(inpnumH, "Geländehöhe des Punktes in Meter")
                        AddHandler inpnumH.ValueChanged, AddressOf ValueChanged
                        AddHandler inpnumH.ChangeCommitted, AddressOf ValueChanged
                        AddHandler inpnumH.GotFocus, AddressOf PointControl_GotFocus
                        AddHandler inpnumH.LostFocus, AddressOf PointControl_LostFocus
                        'den Punkt aus der Liste löschen
                        Dim inpbutDel As New C1.Win.C1InputPanel.InputButton

                        ' An image-only button with empty text, tagged with its point so
                        ' DeletePoint knows which entry to remove.
                        With inpbutDel
                            .Name = "inpbutDel" & PointCount
                            .Text = ""
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .Image = My.Resources.Delete_S
                            .Tag = CalculationPoint
                        End With
                        SetToolTip(inpbutDel, "löscht diesen Punkt aus der Liste")
                        inppanPointList.Items.Add(inpbutDel)
                        AddHandler inpbutDel.Click, AddressOf DeletePoint
                        'den Punkt eine Position nach oben verschieben
                        Dim inpbutUp As New C1.Win.C1InputPanel.InputButton

                        With inpbutUp
                            .Name = "inpbutUp" & PointCount
                            .Text = ""
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .Image = My.Resources.MoveUp_S
                            ' Only the first row shown has Up disabled. With groups A then B, the
                            ' first point of B still has Up enabled.
                            If (PointCount = 0) Then
                                .Enabled = False
                            Else
                                .Enabled = True
                            End If
                            .Tag = CalculationPoint
                        End With

                        SetToolTip(inpbutUp, "Verschiebt den Punkt eine Position nach oben")
                        inppanPointList.Items.Add(inpbutUp)
                        AddHandler inpbutUp.Click, AddressOf MovePointUp
                        'den Punkt eine Position nach unten verschieben
                        Dim inpbutDown As New C1.Win.C1InputPanel.InputButton

                        With inpbutDown
                            .Name = "inpbutDown" & PointCount
                            .Text = ""
                            .Break = C1.Win.C1InputPanel.BreakType.Column
                            .Image = My.Resources.MoveDown_S
                            ' Disabled when the running index equals Count - 1. With three points
                            ' in one group, rows 0, 1 and 2 are built, so Down is off on row 2 and
                            ' Up is off on row 0.
                            If (PointCount = _PointList.Count - 1) Then
                                .Enabled = False
                            Else
                                .Enabled = True

                            End If
                            .Tag = CalculationPoint
                        End With
                        SetToolTip(inpbutDown, "Verschiebt den Punkt eine Position nach unten")
                        inppanPointList.Items.Add(inpbutDown)
                        AddHandler inpbutDown.Click, AddressOf MovePointDown
                        'Position des Punktes in Open Street Map ansehen 
                        Dim inpbutHitter As New C1.Win.C1InputPanel.InputButton

                        With inpbutHitter
                            .Name = "butHitter" & PointCount
                            .Width = 24
                            .Height = 24
                            ' Group break after the last button ends this point's row, so the next
                            ' point starts a new line.
                            .Break = C1.Win.C1InputPanel.BreakType.Group
                            .Text = "*"
                            .Image = My.Resources.Marker_L
                            .ImageScaling = C1.Win.C1InputPanel.InputImageScaling.Stretch
                            .ImageSize = New System.Drawing.Size(24, 24)
                            .Tag = CalculationPoint

                        End With
                        inppanPointList.Items.Add(inpbutHitter)
                        SetToolTip(inpbutHitter, "Klicken, um den Punkt in der OpenStreetMap Karte als Marker anzuzeigen")

                        AddHandler inpbutHitter.Click, AddressOf Hitter

                        ' Only counted for rows actually built, so skipped points leave no gaps in
                        ' the Name numbering.
                        PointCount = PointCount + 1
                    End If
                Next
            End If
        Next               'nächster Gruppenname
        'neue Punkte hinzufügen, abbrechen, übernehmen 
        If noRibbon Then
            'keine Ribbon-Schaltelemente, sondern normale verwenden

            Dim inpbutSep As New C1.Win.C1InputPanel.InputSeparator

            ' This block runs only when noRibbon is set; it supplies the commands that otherwise
            ' come from the ribbon.
            With inpbutSep
                .Name = "inpbutSep"
                ' A fixed 290-pixel rule that visually separates the point rows from the command
                ' buttons.
                .Width = 290
                .Break = C1.Win.C1InputPanel.BreakType.Group
            End With
            inppanPointList.Items.Add(inpbutSep)


            'neuen Punkt hinzufügen
            Dim inpbutAdd As New C1.Win.C1InputPanel.InputButton

            With inpbutAdd
                .Name = "inpbutAdd"
                .Text = "Punkt hinzufügen"
                ' Column breaks keep add, cancel and apply on one line, and the Group break on the
                ' apply button ends that line.
                .Break = C1.Win.C1InputPanel.BreakType.Column
            End With

            ' The plain add button uses inpbutAddPoint_Click, a different handler from the
            ' per-group add buttons.
            AddHandler inpbutAdd.Click, AddressOf inpbutAddPoint_Click

            inppanPointList.Items.Add(inpbutAdd)

            'Editieren abbrechen
            Dim inpbutCancel As New C1.Win.C1InputPanel.InputButton

            With inpbutCancel
                .Name = "inpbutCancel"
                .Text = "Abbrechen"
                .Break = C1.Win.C1InputPanel.BreakType.Column
            End With

            ' CancelSelected and OkSelected are the only places in this panel that end the editing
            ' session.
            AddHandler inpbutCancel.Click, AddressOf CancelSelected

            inppanPointList.Items.Add(inpbutCancel)

            'Editieren übernehmen
            Dim inpbutOK As New C1.Win.C1InputPanel.InputButton

            With inpbutOK
                .Name = "inpbutOK"
                .Text = "Übernehmen"
                .Break = C1.Win.C1InputPanel.BreakType.Group
            End With

            AddHandler inpbutOK.Click, AddressOf OkSelected
            inppanPointList.Items.Add(inpbutOK)

            'Liste speichern:
            Dim inpbutSep2 As New C1.Win.C1InputPanel.InputSeparator

            ' A second rule separates the file commands from the edit commands.
            With inpbutSep2
                .Name = "inpbutSep"
                .Width = 290
                .Break = C1.Win.C1InputPanel.BreakType.Group
            End With

            inppanPointList.Items.Add(inpbutSep2)

            'Liste speichern:

            Dim inpbutSave As New C1.Win.C1InputPanel.InputButton

            With inpbutSave
                .Name = "inpbutSave"
                .Text = "Speichern"
                .Break = C1.Win.C1InputPanel.BreakType.Column
            End With

            ' Save and load sit on their own line, closed by the Group break on the load button.
            AddHandler inpbutSave.Click, AddressOf SavePoints

            inppanPointList.Items.Add(inpbutSave)

            'Liste laden:

            Dim inpbutLoad As New C1.Win.C1InputPanel.InputButton

            With inpbutLoad
                .Name = "inpbutLoad"
                .Text = "Laden"
                .Break = C1.Win.C1InputPanel.BreakType.Group
            End With

            ' LoadPoints is wired like the other buttons; this method only creates the button.
            AddHandler inpbutLoad.Click, AddressOf LoadPoints

            inppanPointList.Items.Add(inpbutLoad)

        End If

        ' Runs only after every item has been added, so it can reach all of the rebuilt controls.
        RefreshControls()
    End Sub


#End Region


#End Region


End Class
End Namespace
