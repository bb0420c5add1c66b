Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne.FlexGridTools

''' <summary>
''' Holds only shared helpers and cannot be instantiated directly.
''' </summary>
Public MustInherit Class FlexGridTools

#Region "Schnell-Funktionen zum Gestalten eines FlexGrids"

    ''' <summary>
    ''' Holds the Redraw value captured by the most recent SetRedrawToFalse. Only one value is
    ''' kept for all grids, so every SetRedrawToFalse must be paired with
    ''' ResetRedrawToPreviousState on the same grid before another freeze starts.
    ''' </summary>
    Private Shared RedrawState As Boolean = True
    ''' <summary>
    ''' This placeholder text is returned by the number formatters for NaN.
    ''' </summary>
    Private Shared NAN As String = "---"

    ''' <summary>
    ''' Macht eine exakte Kopie des angegebenen Grids.
    ''' </summary>
    ''' <param name="Grid">Das FlexGrid, aus dem kopiert werden soll.</param>
    ''' <returns>Das kopierte FlexGrid.</returns>
    ''' <remarks></remarks>
    Public Shared Function Clone(ByVal Grid As C1FlexGrid) As C1FlexGrid

        Dim NewGrid As New C1FlexGrid
        ' The copy is a round trip through a temporary XML file. XmlOptions.All carries data
        ' together with styles, sizes and merge settings.
        Dim TempPath As String = IO.Path.GetTempFileName
        Grid.WriteXml(TempPath, XmlOptions.All)
        NewGrid.ReadXml(TempPath, XmlOptions.All)
        ' The temporary file is deleted once the new grid has read it.
        IO.File.Delete(TempPath)
        Return NewGrid

    End Function

    ''' <summary>
    ''' Friert das Grid in seinem Aussehen ein, um hohe Ladegeschwindigkeiten zu erreichen.
    ''' </summary>
    ''' <param name="Grid">Das C1FlexGrid, um das es geht.</param>
    ''' <remarks></remarks>
    Private Shared Sub SetRedrawToFalse(ByVal Grid As C1FlexGrid)

        RedrawState = Grid.Redraw
        Grid.Redraw = False

    End Sub

    ''' <summary>
    ''' Hebt die Einfrierung der Darstellung des Grids auf.
    ''' </summary>
    ''' <param name="Grid">Das C1FlexGrid, um das es geht.</param>
    ''' <remarks></remarks>
    Private Shared Sub ResetRedrawToPreviousState(ByVal Grid As C1FlexGrid)

        Grid.Redraw = RedrawState

    End Sub

    ''' <summary>
    ''' Fügt die EMPTY-Spalten (Zellen) einer Zeile/Spalte zu einem MergeBereich zusammen.
    ''' </summary>
    ''' <param name="Grid">Das Grid, dessen Zellen zusammengefügt werden sollen.</param>
    ''' <param name="Rows">Wenn True, werden die Zeilen untereinander verbunden (organisatorisch horizontal).</param>
    ''' <param name="Cols">Wenn True, werden die Spalten (organisatorisch vertikal) verbunden.</param>
    ''' <remarks></remarks>
    Public Shared Sub MergeEmptyCells(ByVal Grid As C1FlexGrid, Optional ByVal Rows As Boolean = False, Optional ByVal Cols As Boolean = True)

        ' Redraw is suspended while the merges are rebuilt and is restored afterwards.
        SetRedrawToFalse(Grid)

        With Grid
            ' MergedRanges is only honoured in Custom mode, so the mode is forced here before
            ' any range is added.
            .AllowMerging = AllowMergingEnum.Custom
            ' All existing custom merges are dropped first, including any added with
            ' MergeRowCellsToEnd, so the result reflects only the current cell contents.
            .MergedRanges.Clear()
        End With

        ' Builds horizontal runs in each row. A non-empty cell opens a run, the empty cells
        ' after it extend the run, and the next non-empty cell closes it. For example, "A",
        ' "", "", "B", "C" merges columns 0 to 2 and restarts the run at column 3.
        If Rows Then ' Zellen zu rechteckigen Bereichen aufspannen
            For Each FG_Row As Row In Grid.Rows
                Dim StartMerge As Boolean = False
                Dim StartCell As Integer = 0
                Dim EndCell As Integer = 0
                For ColIndex As Integer = 0 To Grid.Cols.Count - 1
                    Dim Empty As Boolean = False
                    If FG_Row(ColIndex) Is Nothing Then
                        Empty = True
                    Else
                        Dim WertStr As String = FG_Row(ColIndex).ToString
                        If WertStr = String.Empty OrElse _
                           WertStr = "" Then
                            Empty = True
                        End If
                    End If
                    ' The last column always closes a run, even when it is empty, so a
                    ' trailing gap is merged into the run before it.
                    If Not Empty OrElse ColIndex = Grid.Cols.Count - 1 Then
                        If Not StartMerge Then
                            StartCell = ColIndex
                            StartMerge = True
                        Else
                            If Empty AndAlso ColIndex = Grid.Cols.Count - 1 Then
                                EndCell = ColIndex
                            Else
                                EndCell = ColIndex - 1
                            End If
                            ' A run that covers only one cell is not added, so a non-empty
                            ' cell that is directly followed by another non-empty cell stays
                            ' unmerged.
                            If EndCell - StartCell > 0 Then
                                Dim CellRange As CellRange = Grid.GetCellRange(FG_Row.Index, StartCell, FG_Row.Index, EndCell)
                                Grid.MergedRanges.Add(CellRange)
                            End If
                            ' The closing non-empty cell becomes the start of the next run.
                            StartCell = ColIndex
                        End If
                    End If
                Next
            Next
        End If

        ' This is the same run logic applied down each column. Cells before the first
        ' non-empty one in a column are never merged.
        If Cols Then ' Zellen zu rechteckigen Bereichen aufspannen
            For Each FG_Col As Column In Grid.Cols
                Dim StartMerge As Boolean = False
                Dim StartCell As Integer = 0
                Dim EndCell As Integer = 0
                For RowIndex As Integer = 0 To Grid.Rows.Count - 1
                    Dim Empty As Boolean = False
                    If FG_Col(RowIndex) Is Nothing Then
                        Empty = True
                    Else
                        Dim WertStr As String = FG_Col(RowIndex).ToString
                        If WertStr = String.Empty OrElse _
                           WertStr = "" Then
                            Empty = True
                        End If
                    End If
                    If Not Empty OrElse RowIndex = Grid.Rows.Count - 1 Then
                        If Not StartMerge Then
                            StartCell = RowIndex
                            StartMerge = True
                        Else
                            If Empty AndAlso RowIndex = Grid.Rows.Count - 1 Then
                                EndCell = RowIndex
                            Else
                                EndCell = RowIndex - 1
                            End If
                            If EndCell - StartCell > 0 Then
                                Dim CellRange As CellRange = Grid.GetCellRange(StartCell, FG_Col.Index, EndCell, FG_Col.Index)
                                Dim bFertig As Boolean = True
                                If bFertig Then Grid.MergedRanges.Add(CellRange)
                            End If
                            StartCell = RowIndex
                        End If
                    End If
                Next
            Next
        End If

        ResetRedrawToPreviousState(Grid)

    End Sub

    ''' <summary>
    ''' Legt einen Rahmen komplett um eine einzelne Zelle.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="CellRange">Die einzelne Zelle, die eingerahmt werden soll.</param>
    ''' <param name="KnownColor">Die gewünschte Rahmenfarbe.</param>
    ''' <param name="Borderstyle">Die gewünschte Rahmendarstellung.</param>
    ''' <param name="LineWidth">Breite des Rahmens in Pixeln.</param>
    ''' <remarks></remarks>
    Public Shared Sub FrameSingleCell(ByVal Grid As C1FlexGrid,
                                      Optional ByVal CellRange As CellRange = Nothing,
                                      Optional ByVal KnownColor As KnownColor = KnownColor.Black,
                                      Optional ByVal Borderstyle As BorderStyleEnum = BorderStyleEnum.Flat, Optional ByVal LineWidth As Integer = 1)

        Dim NewCellRange As CellRange = New CellRange

        If Grid Is Nothing Then Exit Sub
        If Not CellRange.IsValid Then Exit Sub
        ' Silently does nothing unless exactly one valid cell is given. Use FrameCells for
        ' ranges.
        If Not CellRange.IsSingleCell Then Exit Sub

        ' Umrahmung für gegebene Zelle
        CellFraming(Grid, Color.FromKnownColor(KnownColor), BorderDirEnum.Both, CellRange, Borderstyle, LineWidth)

        ' Linie nach oben
        If CellRange.r1 > 0 Then
            ' A cell's own border covers only its bottom and right edges. The top line of the
            ' frame therefore has to come from the bottom edge of the cell above. Row 0 has no
            ' such neighbour and keeps no top line.
            NewCellRange = Grid.GetCellRange(CellRange.r1 - 1, CellRange.c1)
            CellFraming(Grid, Color.FromKnownColor(KnownColor), BorderDirEnum.Horizontal, NewCellRange, Borderstyle, LineWidth)
        End If

        ' Linie nach links zeichnen
        If CellRange.c1 > 0 Then
            ' The left line of the frame comes from the right edge of the cell to the left.
            ' Column 0 has no such neighbour and keeps no left line.
            NewCellRange = Grid.GetCellRange(CellRange.r1, CellRange.c1 - 1)
            CellFraming(Grid, Color.FromKnownColor(KnownColor), BorderDirEnum.Vertical, NewCellRange, Borderstyle, LineWidth)
        End If

    End Sub

    ''' <summary>
    ''' Legt einen Rahmen horizontal und vertikal in einem bestimmten Zellenbereich um.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="CellRange">Die Zellen, die eingerahmt werden sollen. Wenn ungültig, dann alle Zellen.</param>
    ''' <param name="KnownColor">Die gewünschte Rahmenfarbe.</param>
    ''' <param name="Borderstyle">Die gewünschte Rahmendarstellung.</param>
    ''' <param name="LineWidth">Breite des Rahmens in Pixeln.</param>
    ''' <remarks></remarks>
    Public Shared Sub FrameCells(ByVal Grid As C1FlexGrid, Optional ByVal CellRange As CellRange = Nothing, Optional ByVal KnownColor As KnownColor = KnownColor.Black, Optional ByVal Borderstyle As BorderStyleEnum = BorderStyleEnum.Flat, Optional ByVal LineWidth As Integer = 1)

        If Grid Is Nothing Then Exit Sub
        ' An invalid range means the whole grid, fixed rows and columns included.
        If Not CellRange.IsValid Then CellRange = Grid.GetCellRange(0, 0, Grid.Rows.Count - 1, Grid.Cols.Count - 1)
        CellFraming(Grid, Color.FromKnownColor(KnownColor), BorderDirEnum.Both, CellRange, Borderstyle, LineWidth)

    End Sub

    ''' <summary>
    ''' Macht die Umrahmung aller Zellen der Tabelle wieder weg.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="CellRange">Die Zellen, um die es geht. Wenn ungültig, dann alle möglichen Zellen.</param>
    ''' <remarks></remarks>
    Public Shared Sub UnFrameCells(ByVal Grid As C1FlexGrid, Optional ByVal CellRange As CellRange = Nothing)

        If Grid Is Nothing Then Exit Sub
        ' An invalid range widens the call to the whole grid, fixed rows and columns included.
        If Not CellRange.IsValid Then CellRange = Grid.GetCellRange(0, 0, Grid.Rows.Count - 1, Grid.Cols.Count - 1)
        ' Von jeder Zelle werden die Ränder weggemacht.
        CellFraming(Grid, Grid.Styles("normal").Border.Color,
                    BorderDirEnum.Both, CellRange, BorderStyleEnum.Flat, 1)

    End Sub

    ''' <summary>
    ''' Setzt einen Kantenrand der übergebenen Dicke für jede Zelle des ggf. mehrere Zellen umfassenden CellRanges, sofern dieser noch nicht vorhanden ist.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="BorderColor">Welche Farbe der Rand haben soll.</param>
    ''' <param name="BorderDirection">Wo die Ränder angelegt werden sollen.</param>
    ''' <param name="CR">Die Zelle(n), um die es sich handle soll.</param>
    ''' <remarks></remarks>
    Private Shared Sub CellFraming(ByVal Grid As C1FlexGrid, ByVal BorderColor As Color,
                 ByVal BorderDirection As BorderDirEnum, ByVal CR As CellRange, ByVal Borderstyle As BorderStyleEnum, ByVal LineWidth As Integer)

        ' Invalid ranges are ignored without changing anything.
        If Grid Is Nothing Then Exit Sub
        If Not CR.IsValid Then Exit Sub

        SetRedrawToFalse(Grid)
        For RowIndex As Integer = CR.r1 To CR.r2
            For ColIndex As Integer = CR.c1 To CR.c2
                Dim HaveToFrame As Boolean = True
                ' GetCellStyle returns Nothing for a cell without its own style. The grid's
                ' Normal style then serves as the template.
                Dim CellStyle As CellStyle = Grid.GetCellStyle(RowIndex, ColIndex)
                If CellStyle Is Nothing Then
                    CellStyle = Grid.Styles.Normal
                End If
                ' Cells that already match in colour, direction and style are left alone.
                ' Width is not compared, so such a cell keeps its current width.
                If CellStyle.Border.Color = BorderColor AndAlso _
                   CellStyle.Border.Direction = BorderDirection AndAlso _
                   CellStyle.Border.Style = Borderstyle Then
                    HaveToFrame = False
                End If
                If HaveToFrame Then

                    'Spalten, die einen Teilrand haben, excl. Top/Bottom, Left/Right
                    Dim NewCellStyle As CellStyle = Grid.Styles.Add(Nothing)
                    ' The border is not changed on the shared style, because that would alter
                    ' every other cell using it (for example Normal). The current style is
                    ' copied into a new one and only the border is changed on the copy, so
                    ' font, colours and alignment carry over.
                    NewCellStyle.ParseString(CellStyle.BuildString)

                    ' When a neighbour already has the other single direction, the two are
                    ' combined into Both, so a cell that forms the top line of one frame and
                    ' the left line of another keeps both lines.
                    If BorderDirection <> BorderDirEnum.Both Then
                        If CellStyle.Border.Direction = BorderDirEnum.Horizontal And BorderDirection = BorderDirEnum.Vertical Then
                            BorderDirection = BorderDirEnum.Both
                        End If
                        If CellStyle.Border.Direction = BorderDirEnum.Vertical And BorderDirection = BorderDirEnum.Horizontal Then
                            BorderDirection = BorderDirEnum.Both
                        End If
                    End If

                    NewCellStyle.Border.Direction = BorderDirection
                    NewCellStyle.Border.Style = Borderstyle
                    NewCellStyle.Border.Color = BorderColor
                    NewCellStyle.Border.Width = LineWidth

                    ' Each changed cell receives its own style object.
                    Grid.SetCellStyle(RowIndex, ColIndex, NewCellStyle)

                End If
            Next
        Next
        ResetRedrawToPreviousState(Grid)

    End Sub

    ''' <summary>
    ''' Setzt die Hintergrundfarbe einer Anzahl von Zellen.
    '''  </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="BackColor">Die Farbe, die die Tabellenzellen haben sollen.</param>
    ''' <param name="CR">Die Zelle(n), um die es sich handle soll.</param>
    ''' <remarks></remarks>
    Public Shared Sub SetCellBackColor(ByVal Grid As C1FlexGrid, ByVal BackColor As Color, ByVal CR As CellRange)

        If Grid Is Nothing Then Exit Sub
        ' Ausblenden
        SetRedrawToFalse(Grid)
        For ROI As Integer = CR.r1 To CR.r2
            For COI As Integer = CR.c1 To CR.c2
                ' Wenn kein eigener Style hat, dann nimmt er sich NORMAL
                ' Wenn hat oder wenn von NORMAL abweicht, soll er sich selber bedanken
                Dim FG_Style As CellStyle = Grid.GetCellStyle(ROI, COI)
                If FG_Style Is Nothing Then
                    FG_Style = Grid.Styles.Normal
                End If
                ' A new style is created only when the effective back colour differs. This
                ' avoids adding styles for cells that already show the colour.
                If FG_Style.BackColor <> BackColor Then
                    Dim New_Style As CellStyle = Grid.Styles.Add(Nothing)
                    ' The copy keeps every other attribute of the cell's current look. Only
                    ' BackColor is replaced.
                    New_Style.ParseString(FG_Style.BuildString())
                    New_Style.BackColor = BackColor
                    Grid.SetCellStyle(ROI, COI, New_Style)
                End If
            Next
        Next
        ResetRedrawToPreviousState(Grid)

    End Sub

    ''' <summary>
    ''' Setzt die Text-Align-Enum Erweiterung von StringDefiniertem STYLE
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="Justification">Die Einstellung für den Style, welche schon im Übergabeparameter mitgegeben wird.</param>
    ''' <param name="CR">Der CellRange, um den es hier geht.</param>
    ''' <remarks></remarks>
    Public Shared Sub SetCellTextJustification(ByVal Grid As C1FlexGrid, ByVal Justification As TextAlignEnum, ByVal CR As CellRange)
        If Grid IsNot Nothing Then
            ' Any exception ends the loop. Cells handled before it keep their new alignment.
            Try
                SetRedrawToFalse(Grid)
                For ROI As Integer = CR.r1 To CR.r2
                    For COI As Integer = CR.c1 To CR.c2
                        ' Wenn kein eigener Style hat, dann nimmt er sich NORMAL
                        ' Wenn hat oder wenn von NORMAL abweicht, soll er sich selber bedanken
                        Dim CellStyle As CellStyle = Grid.GetCellStyle(ROI, COI)
                        If CellStyle Is Nothing Then
                            CellStyle = Grid.Styles.Normal
                        End If
                        ' A new style is created only when the effective alignment differs.
                        ' The copy keeps every other attribute and replaces only TextAlign.
                        If CellStyle.TextAlign <> Justification Then
                            Dim NewCellStyle As CellStyle = Grid.Styles.Add(Nothing)
                            NewCellStyle.ParseString(CellStyle.BuildString())
                            NewCellStyle.TextAlign = Justification
                            Grid.SetCellStyle(ROI, COI, NewCellStyle)
                        End If
                    Next
                Next
                ResetRedrawToPreviousState(Grid)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fügt die Zelle in der entsprechenden Zeile bis zum Ende zusammen.
    ''' </summary>
    ''' <param name="Grid">The grid.</param>
    ''' <param name="RowIndex">Index of the row.</param>
    ''' <param name="ColIndex">Index of the col.</param>
    ''' <remarks></remarks>
    Public Shared Sub MergeRowCellsToEnd(ByVal Grid As C1FlexGrid, ByVal RowIndex As Integer, ByVal ColIndex As Integer)

        ' Does nothing unless the grid is already in Custom merge mode, for example after
        ' MergeEmptyCells. The range runs from ColIndex to the last column.
        If Grid.AllowMerging = AllowMergingEnum.Custom Then
            Dim CellRange As CellRange = Grid.GetCellRange(RowIndex, ColIndex, RowIndex, Grid.Cols.Count - 1)
            Grid.MergedRanges.Add(CellRange)
        End If

    End Sub

#End Region

#Region "Hochpräzise, Geo-Abhängige Zahlen"

    ''' <summary>
    ''' Wandelt ein Geo-Ost-West-Wert so um, dass er LogMessage-tauglich (für die Statusleiste) dargestellt wird.
    ''' </summary>
    ''' <param name="Value">Der Wert, der formatiert werden soll.</param>
    ''' <param name="Decimals">Anzahl Nachkommastellen, die man sehen will.</param>
    ''' <param name="ForceDecimals">Soll die Ausgabe zwingend mit Nachkommastellen sein oder werden nur eingebene Ziffern angezeigt?</param>
    ''' <param name="AddUnit">Soll der Wert mit Einheit dargestellt werden?</param>
    ''' <returns>Die Zahl als GeoCoordinate als String.</returns>
    Public Shared Function ToCellAsLonLat(ByVal Value As Double,
                                          Optional ByVal Decimals As Integer = 6,
                                          Optional ByVal ForceDecimals As Boolean = False,
                                          Optional ByVal AddUnit As Boolean = True) As String

        ' NaN is shown as the shared "---" placeholder instead of the framework's NaN text.
        If Double.IsNaN(Value) Then Return NAN

        ' Math.Round accepts only 0 to 15 digits, so Decimals outside that range throws here.
        ' Midpoints go to the even digit: with 0 decimals, 2.5 gives 2 and 3.5 gives 4.
        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        ' The pattern is cut to Decimals characters, so at most 24 decimal places can be
        ' shown.
        Dim DecimalFormatString As String = "000000000000000000000000"
        Dim FormatString As String = "########################"

        ' With ForceDecimals, "0" placeholders always show every place: 8.5 with 6 decimals
        ' gives "8.500000". Without it, "#" placeholders drop trailing zeros: 8.5 gives "8.5".
        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(FormatString, Decimals)
        End If

        If AddUnit Then
            ' Format uses the current culture, so the decimal separator may be a comma.
            Return Format(DecimalValue, DecimalFormatString) & "°"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt ein UTM-Nord-Hoch-Wert so um, dass er LogMessage-tauglich (für die Statusleiste) dargestellt wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsNHN(ByVal Value As Double,
                                       Optional ByVal Decimals As Integer = 0,
                                       Optional ByVal ForceDecimals As Boolean = False,
                                       Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            ' Without ForceDecimals the pattern is fixed at one optional decimal. Decimals
            ' then only sets the rounding before: 3.14159 with 3 decimals rounds to 3.142 and
            ' is shown as "3.1".
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " m"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt ein UTM-Ost-Rechts-Wert so um, dass er LogMessage-tauglich (für die Statusleiste) dargestellt wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsUTMEastNorth(ByVal Value As Double,
                                                Optional ByVal Decimals As Integer = 0,
                                                Optional ByVal ForceDecimals As Boolean = False,
                                                Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " m"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt eine Himmelsrichtung (0-360°) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsDirection(ByVal Value As Double,
                                             Optional ByVal Decimals As Integer = 0,
                                             Optional ByVal ForceDecimals As Boolean = False,
                                             Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & "°"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Geschwindigkeitswert (m/s) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsSpeed(ByVal Value As Double,
                                         Optional ByVal Decimals As Integer = 0,
                                         Optional ByVal ForceDecimals As Boolean = False,
                                         Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " m/s"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Temperaturwert (Celsius) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsCelsius(ByVal Value As Double,
                                           Optional ByVal Decimals As Integer = 0,
                                           Optional ByVal ForceDecimals As Boolean = False,
                                           Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & "°C"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Druckwert so um, dass er für Schall interpretiert wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsPressure(ByVal Value As Double,
                                            Optional ByVal Decimals As Integer = 0,
                                            Optional ByVal ForceDecimals As Boolean = False,
                                            Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " Pa"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Distanzwert (Meter) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsMeter(ByVal Value As Double,
                                         Optional ByVal Decimals As Integer = 0,
                                         Optional ByVal ForceDecimals As Boolean = False,
                                         Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " m"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt eine Dezibel-Zahl so um, dass sie für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsLevel(ByVal Value As Double,
                                            Optional ByVal Decimals As Integer = 1,
                                            Optional ByVal ForceDecimals As Boolean = True,
                                            Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        ' The defaults here force one decimal, so 63.25 rounds to even 63.2 and is shown as
        ' "63.2 dB", while 63 is shown as "63.0 dB".
        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " dB"

        Else
            Return Format(DecimalValue, DecimalFormatString)

        End If

    End Function

    ''' <summary>
    ''' Wandelt eine Dezibel/Kilometer-Zahl so um, dass sie für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsdBPerKm(ByVal Value As Double,
                                            Optional ByVal Decimals As Integer = 1,
                                            Optional ByVal ForceDecimals As Boolean = True,
                                            Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " dB/km"

        Else
            Return Format(DecimalValue, DecimalFormatString)

        End If

    End Function

    ''' <summary>
    ''' Wandelt eine Dezibel-Sekunde/Meter-Zahl so um, dass sie für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsdBSecondpermeter(ByVal Value As Double,
                                                        Optional ByVal Decimals As Integer = 1,
                                                        Optional ByVal ForceDecimals As Boolean = True,
                                                        Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " dB s/m"

        Else
            Return Format(DecimalValue, DecimalFormatString)

        End If

    End Function

    ''' <summary>
    ''' Wandelt eine Frequenz so um, dass sie für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsFrequency(ByVal Value As Double,
                                            Optional ByVal Decimals As Integer = 1,
                                            Optional ByVal ForceDecimals As Boolean = True,
                                            Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " Hz"

        Else
            Return Format(DecimalValue, DecimalFormatString)

        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Wahrheitswert in einen Ja/Nein-Text um.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="PairMode">0: Ja und Nein, 1: j und n.</param>
    ''' <returns></returns>
    Public Shared Function ToCellAsJaNein(ByVal Value As Boolean,
                                          Optional ByVal PairMode As Integer = 0) As String

        Dim Result As String = "?"

        ' A PairMode other than 0 or 1 leaves the "?" result.
        Select Case PairMode
            Case 0
                Result = CStr(IIf(Value = True, "Ja", "Nein"))
            Case 1
                Result = CStr(IIf(Value = True, "j", "n"))
        End Select

        Return Result

    End Function

    ''' <summary>
    ''' Wandelt eine Zahl in einen Ja/Nein-Text um: 0 ergibt Nein, alles andere Ja.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="PairMode">0: Ja und Nein, 1: j und n.</param>
    ''' <returns></returns>
    Public Shared Function ToCellAsJaNein(ByVal Value As Double,
                                          Optional ByVal PairMode As Integer = 0) As String

        Dim Result As String = "?"

        ' NaN gives "?" rather than the "---" placeholder used by the number formatters.
        If Double.IsNaN(Value) Then
            Result = "?"
        Else
            Select Case PairMode
                Case 0
                    ' Any non-zero value counts as yes, including negative numbers and
                    ' infinity.
                    Result = CStr(IIf(Value <> 0, "Ja", "Nein"))
                Case 1
                    Result = CStr(IIf(Value <> 0, "j", "n"))
            End Select
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Wandelt eine Zahl so um, dass sie für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="Thousends"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsNumber(ByVal Value As Double,
                                          Optional ByVal Decimals As Integer = 1,
                                          Optional ByVal ForceDecimals As Boolean = False,
                                          Optional ByVal Thousends As Boolean = False) As String

        If Double.IsNaN(Value) Then Return NAN

        ' Infinity bypasses the pattern and uses the framework's own infinity text for the
        ' current culture.
        If Double.IsInfinity(Value) Then Return Value.ToString

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        ' "#," switches on culture-specific thousands grouping: 1234567.8 with 1 decimal gives
        ' "1,234,567.8" under an English culture.
        If Thousends Then
            DecimalFormatString = "#," + DecimalFormatString
        End If

        Return Format(DecimalValue, DecimalFormatString)

    End Function

    ''' <summary>
    ''' Wandelt einen Prozentwert so um, dass er für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsPercent(ByVal Value As Double,
                                           Optional ByVal Decimals As Integer = 1,
                                           Optional ByVal ForceDecimals As Boolean = False,
                                           Optional ByVal AddUnit As Boolean = True) As String


        ' The value must already be in percent. It is not multiplied by 100, so 0.5 is shown
        ' as "0.5 %".
        If Double.IsNaN(Value) Then Return NAN

        If Double.IsInfinity(Value) Then Return Value.ToString

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " %"

        Else
            Return Format(DecimalValue, DecimalFormatString)

        End If

    End Function

    ''' <summary>
    ''' Ein Zeitstempel mit Datum und Uhrzeit.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsDateTime(ByVal Value As Date) As String
        If Not IsDate(Value) Then Return "unbestimmt"
        ' This is a sortable 24-hour layout. In a custom date format ":" is the culture's time
        ' separator.
        Dim FormatString As String = "yyyy-MM-dd HH:mm:ss"
        Return Format(Value, FormatString)

    End Function

    ''' <summary>
    ''' Zeit
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsTime(ByVal Value As Date) As String
        If Not IsDate(Value) Then Return "unbestimmt"
        Dim FormatString As String = "HH:mm:ss"
        Return Format(Value, FormatString)

    End Function

    ''' <summary>
    ''' Wandelt einen Distanzwert (Millimeter) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsMillimeter(ByVal Value As Double,
                                              Optional ByVal Decimals As Integer = 1,
                                              Optional ByVal ForceDecimals As Boolean = False,
                                              Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        If Double.IsInfinity(Value) Then Return Value.ToString

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " mm"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Zeitwert (Minute) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsMinute(ByVal Value As Double,
                                          Optional ByVal Decimals As Integer = 1,
                                          Optional ByVal ForceDecimals As Boolean = False,
                                          Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        If Double.IsInfinity(Value) Then Return Value.ToString

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " min"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Wandelt einen Zeitwert (Sekunde) so um, dass es für LogMessage-nutzbar wird.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Decimals"></param>
    ''' <param name="ForceDecimals"></param>
    ''' <param name="AddUnit"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsSecond(ByVal Value As Double,
                                          Optional ByVal Decimals As Integer = 1,
                                          Optional ByVal ForceDecimals As Boolean = False,
                                          Optional ByVal AddUnit As Boolean = True) As String

        If Double.IsNaN(Value) Then Return NAN

        If Double.IsInfinity(Value) Then Return Value.ToString

        Dim DecimalValue As Double = Math.Round(Value, Decimals)

        Dim DecimalFormatString As String = "000000000000000000000000"

        If ForceDecimals Then
            DecimalFormatString = "0." & Microsoft.VisualBasic.Left(DecimalFormatString, Decimals)
        Else
            DecimalFormatString = "0.#"
        End If

        If AddUnit Then
            Return Format(DecimalValue, DecimalFormatString) & " s"
        Else
            Return Format(DecimalValue, DecimalFormatString)
        End If

    End Function

    ''' <summary>
    ''' Nimmt ein DateTime-Objekt und zeigt nur das Datum an, nicht die Zeit.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsDate(ByVal Value As Date) As String
        If Not IsDate(Value) Then Return "unbestimmt"
        Dim FormatString As String = "yyyy-MM-dd"
        Return Format(Value, FormatString)

    End Function

    ''' <summary>
    ''' Nimmt ein Enum und den gewünschen Wert und gibt einen String zurück.
    ''' </summary>
    ''' <param name="EnumType"></param>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    Public Shared Function ToCellAsEnum(ByVal EnumType As Type, ByVal Value As Integer,
                                        Optional ByVal ConvertUnderscoreToSpace As Boolean = False,
                                        Optional ByVal ConvertDotToComma As Boolean = False,
                                        Optional ByVal ConvertToDot As Boolean = False) As String

        Return EnumWrapper.GetNameOfValue(EnumType, Value, ConvertUnderscoreToSpace, ConvertDotToComma, ConvertToDot)

    End Function

    ''' <summary>
    ''' Misst die Breite eines Textes und liefert aus, welche Breite die Zelle insgesamt haben soll.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="TextMarging">Der Abstand zwischen Zelleninhalt und Zellenrand.</param>
    ''' <param name="Measurestring">Der Zelleninhalt, für den die Breite errechnet werden soll.</param>
    ''' <returns>Die benötigte Breite der Zelle in Pixeln.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCellWidthToFitMeasureString(ByVal Grid As C1FlexGrid,
                                 Optional ByVal TextMarging As Integer = 2,
                                 Optional ByVal Measurestring As String = "Header") As Integer

        ' The width is the measured text width rounded up, plus the margin on both sides: 37.2
        ' px with margin 2 gives 38 + 4 = 42. The grid's font is used, not the font of any
        ' cell style.
        Using G As Graphics = Grid.CreateGraphics
            Return CInt(Math.Ceiling(G.MeasureString(Measurestring, Grid.Font).Width)) + (2 * TextMarging)
        End Using

    End Function

    ''' <summary>
    ''' Nimmt die Dicke eines Textes und liefert aus, welche Höhe die Zeilen standardmäßig haben sollen.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <remarks></remarks>
    Public Shared Sub SetRowsDefaultHeightConsideringGridfont(ByVal Grid As C1FlexGrid)
        Grid.Rows.DefaultSize = GetCellHeightToFitFontSize(Grid)
    End Sub

    ''' <summary>
    ''' Nimmt die Dicke eines Textes und liefert aus, welche Höhe die Zelle insgesamt haben soll.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="TextMarging">Der Abstand zwischen Zelleninhalt und Zellenrand.</param>
    ''' <param name="Measurestring">Der Zelleninhalt, für den die Höhe errechnet werden soll.</param>
    ''' <returns>Die benötigte Höhe der Zelle in Pixeln.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCellHeightToFitFontSize(ByVal Grid As C1FlexGrid,
                                 Optional ByVal TextMarging As Integer = 2,
                                 Optional ByVal Measurestring As String = "Âg") As Integer

        ' The default sample has a mark above the capital and a descender below, so the
        ' measured height covers both extremes of the font. Margins are added top and bottom
        ' as for the width.
        Using G As Graphics = Grid.CreateGraphics
            Return CInt(Math.Ceiling(G.MeasureString(Measurestring, Grid.Font).Height)) + (2 * TextMarging)
        End Using

    End Function

    ''' <summary>
    ''' Stellt den Text einer Zelle als Bild dar und liefert die benötigte Größe der Zelle.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="Row">Der Zeilenindex der Zelle.</param>
    ''' <param name="Col">Der Spaltenindex der Zelle.</param>
    ''' <param name="SpecialTextColor">Abweichende Textfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialBackColor">Abweichende Hintergrundfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialTextAlign">Abweichende Ausrichtung, sonst die des Zellstils.</param>
    ''' <returns>Die benötigte Größe der Zelle in Pixeln.</returns>
    Public Shared Function SymbolizeTextInGrid(ByVal Grid As C1FlexGrid, ByVal Row As Integer, ByVal Col As Integer,
                                               Optional ByVal SpecialTextColor As Color? = Nothing,
                                               Optional ByVal SpecialBackColor As Color? = Nothing,
                                               Optional ByVal SpecialTextAlign As TextAlignEnum? = Nothing) As Size

        Dim Result As New Size(0, 0)

        With Grid
            ' Only the upper bounds are checked. The index has to be non-negative.
            If Grid IsNot Nothing AndAlso Row < .Rows.Count AndAlso Col < .Cols.Count Then
                Dim TextAlign As TextAlignEnum = TextAlignEnum.CenterBottom
                Dim TextColor As Color = Color.Black
                Dim BackColor As Color = Color.White
                Dim TextFont As Font = .Font
                Dim FG_Row As Row = .Rows(Row)
                ' The display style is the one that actually applies to the cell after merging
                ' row, column and cell styles, so the image matches what the cell showed as
                ' text.
                Dim DisplayStyle As CellStyle = .GetCellStyleDisplay(Row, Col)
                Dim Writer As SymbolWriter
                Dim DisplayText As String
                Dim Symbol As Bitmap
                Dim NewStyle As CellStyle

                With DisplayStyle
                    TextColor = .ForeColor
                    BackColor = .BackColor
                    ' The font is copied, so the bitmap writer holds its own Font instance
                    ' separate from the style.
                    TextFont = New Font(.Font.FontFamily, .Font.Size, .Font.Style)
                    TextAlign = .TextAlign
                End With

                ' Each given override replaces only its own attribute. The rest still come
                ' from the display style.
                If SpecialTextColor.HasValue Then TextColor = SpecialTextColor.Value
                If SpecialBackColor.HasValue Then BackColor = SpecialBackColor.Value
                If SpecialTextAlign.HasValue Then TextAlign = SpecialTextAlign.Value

                Writer = New SymbolWriter(BackColor, TextFont, New SolidBrush(TextColor))
                DisplayText = .GetDataDisplay(Row, Col)
                Symbol = Writer.GetSymbolBMP(DisplayText)
                ' The text is rendered with the same display formatting as the cell and is
                ' stored as the cell image.
                .SetCellImage(Row, Col, Symbol)

                With DisplayStyle.Margins
                    ' The returned size is the bitmap plus the style's margins, suitable for
                    ' sizing the row or column.
                    Result = New Size(Symbol.Size.Width + .Left + .Right, Symbol.Size.Height + .Bottom + .Top)
                End With

                ' The new style is named after the cell and is based on the current display
                ' style, so only display mode, image alignment and back colour change.
                NewStyle = .Styles.Add("CellStyle(" & Row.ToString & "," & Col.ToString & ")", .GetCellStyleDisplay(Row, Col))
                With NewStyle
                    ' ImageOnly prevents the text from being drawn a second time over its own
                    ' image.
                    .Display = DisplayEnum.ImageOnly
                    .ImageAlign = TextAlign
                    .BackColor = BackColor
                End With
                .SetCellStyle(Row, Col, NewStyle)
            End If
        End With

        Return Result

    End Function

    ''' <summary>
    ''' Stellt die Texte aller Zellen einer Zeile als Bilder dar.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="Row">Die Zeile, um die es geht.</param>
    ''' <param name="SpecialTextColor">Abweichende Textfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialBackColor">Abweichende Hintergrundfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialTextAlign">Abweichende Ausrichtung, sonst die des Zellstils.</param>
    ''' <returns>Die größte benötigte Zellengröße in Pixeln.</returns>
    Public Shared Function SymbolizeTextInGrid(ByVal Grid As C1FlexGrid, ByVal Row As Row,
                                               Optional ByVal SpecialTextColor As Color? = Nothing,
                                               Optional ByVal SpecialBackColor As Color? = Nothing,
                                               Optional ByVal SpecialTextAlign As TextAlignEnum? = Nothing) As Size

        Dim Result As New Size(0, 0)

        If Grid IsNot Nothing AndAlso Row IsNot Nothing Then
            Dim RowIndex As Integer = Row.Index
            For ColIndex As Integer = 0 To Grid.Cols.Count - 1
                Dim CellSize As Size = SymbolizeTextInGrid(Grid, RowIndex, ColIndex, SpecialTextColor, SpecialBackColor, SpecialTextAlign)
                ' Width and height are maximised separately and may come from different cells.
                Result.Height = Math.Max(Result.Height, CellSize.Height)
                Result.Width = Math.Max(Result.Width, CellSize.Width)
            Next
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Stellt die Texte aller Zellen einer Spalte als Bilder dar.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="Col">Die Spalte, um die es geht.</param>
    ''' <param name="SpecialTextColor">Abweichende Textfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialBackColor">Abweichende Hintergrundfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialTextAlign">Abweichende Ausrichtung, sonst die des Zellstils.</param>
    ''' <returns>Die größte benötigte Zellengröße in Pixeln.</returns>
    Public Shared Function SymbolizeTextInGrid(ByVal Grid As C1FlexGrid, ByVal Col As Column,
                                               Optional ByVal SpecialTextColor As Color? = Nothing,
                                               Optional ByVal SpecialBackColor As Color? = Nothing,
                                               Optional ByVal SpecialTextAlign As TextAlignEnum? = Nothing) As Size

        Dim Result As New Size(0, 0)

        If Grid IsNot Nothing AndAlso Col IsNot Nothing Then
            Dim ColIndex As Integer = Col.Index
            For RowIndex As Integer = 0 To Grid.Rows.Count - 1
                Dim CellSize As Size = SymbolizeTextInGrid(Grid, RowIndex, ColIndex, SpecialTextColor, SpecialBackColor, SpecialTextAlign)
                Result.Height = Math.Max(Result.Height, CellSize.Height)
                Result.Width = Math.Max(Result.Width, CellSize.Width)
            Next
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Stellt die Texte aller Zellen eines Zellbereichs als Bilder dar.
    ''' </summary>
    ''' <param name="Grid">Das Grid, um das es geht.</param>
    ''' <param name="Cellrange">Der Zellbereich, um den es geht.</param>
    ''' <param name="SpecialTextColor">Abweichende Textfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialBackColor">Abweichende Hintergrundfarbe, sonst die des Zellstils.</param>
    ''' <param name="SpecialTextAlign">Abweichende Ausrichtung, sonst die des Zellstils.</param>
    ''' <returns>Die größte benötigte Zellengröße in Pixeln.</returns>
    Public Shared Function SymbolizeTextInGrid(ByVal Grid As C1FlexGrid, ByVal Cellrange As CellRange,
                                               Optional ByVal SpecialTextColor As Color? = Nothing,
                                               Optional ByVal SpecialBackColor As Color? = Nothing,
                                               Optional ByVal SpecialTextAlign As TextAlignEnum? = Nothing) As Size

        Dim Result As New Size(0, 0)

        If Grid IsNot Nothing AndAlso Cellrange.IsValid Then
            For ColIndex As Integer = Cellrange.c1 To Cellrange.c2
                For RowIndex As Integer = Cellrange.r1 To Cellrange.r2
                    Dim CellSize As Size = SymbolizeTextInGrid(Grid, RowIndex, ColIndex, SpecialTextColor, SpecialBackColor, SpecialTextAlign)
                    Result.Height = Math.Max(Result.Height, CellSize.Height)
                    ' Width and height are maximised separately across the whole range.
                    Result.Width = Math.Max(Result.Width, CellSize.Width)
                Next
            Next
        End If

        Return Result

    End Function

#End Region

#Region "FlexGrid autiosize"

    ' Autofit gibt es im C1.Win.FlexGrid schon und sieht ganz toll aber nicht so gut wie dies:
    ' Size rows to fit contents: .AutoSizeRows - Geht auch bei ErstLade (unsichtbaren) Tabellen
    ' Im grossen und Ganzen spart man sich Ressurcen.

    ''' <summary>
    ''' Setzt die Breite und Höhe der Spalten und Zeilen eines FlexGrids auf perfekte Größe.
    ''' </summary>
    ''' <param name="Grid">Angegebenes FlexGrid</param>
    ''' <remarks></remarks>
    Public Shared Sub AutoSize(ByVal Grid As C1FlexGrid)

        ' Rows are sized before columns.
        AutoSizeRows(Grid)
        AutoSizeCols(Grid)

    End Sub

    ''' <summary>
    ''' Setzt die Höhe der Zeile des FlexGrids auf perfekte Höhe.
    ''' </summary>
    ''' <param name="Grid">Angegebenes FlexGrid</param>
    ''' <param name="Row">Der Index des zu behandelnden Rows. -1 behandelt alle.</param>
    ''' <remarks></remarks>
    Public Shared Sub AutoSizeRows(ByVal Grid As C1FlexGrid, Optional ByVal Row As Integer = -1)
        ' .AutoSizeRows - Geht auch bei ErstLade (unsichtbaren) Tabellen
        SetRedrawToFalse(Grid)
        ' The value -1 selects every row. Any other negative index reaches
        ' AutoSizeSpecificRow, which ignores it.
        If Row = -1 Then ' update all rows
            For Each FR As Row In Grid.Rows
                AutoSizeSpecificRow(Grid, FR.Index)
            Next
        Else ' update only specific ROW
            AutoSizeSpecificRow(Grid, Row)
        End If
        ResetRedrawToPreviousState(Grid)

    End Sub

    ''' <summary>
    ''' Stellt die Höhe aller Cells in der Zeile genau richtig ein.
    ''' </summary>
    ''' <param name="Grid">Das FlexGrid, bei dem das benötigt wird.</param>
    ''' <param name="Row">Die Zeile, in der das Cell steht.</param>
    Public Shared Sub AutoSizeSpecificRow(ByVal Grid As C1FlexGrid, ByVal Row As Integer)

        ' Negative row indexes are ignored.
        If Row > -1 Then
            Dim FG_Row As Row = Grid.Rows.Item(Row)
            Dim Height As Integer = -1
            For ColIndex As Integer = 0 To Grid.Cols.Count - 1
                Dim StrData As String = CStr(FG_Row.Item(ColIndex))
                ' The height is the tallest text in the row with a 2 px margin, measured in
                ' the grid font.
                Height = Math.Max(GetCellHeightToFitFontSize(Grid, 2, StrData), Height)

                Dim OriginalImage As Image = Grid.GetCellImage(Row, ColIndex)
                If OriginalImage IsNot Nothing Then
                    ' A cell image, such as one set by SymbolizeTextInGrid, needs its height
                    ' plus 2 px.
                    Height = Math.Max(OriginalImage.Height + 2, Height)
                End If
                ' Assigned inside the loop. The value only grows, so after the last column the
                ' row has the maximum height of all cells.
                FG_Row.Height = Height
            Next
        End If

    End Sub

    ''' <summary>
    ''' Setzt die Breite der Spalte(n) des FlexGrids auf perfekte Breite.
    ''' </summary>
    ''' <param name="Grid">Angegebenes FlexGrid</param>
    ''' <param name="Col">Der Index des zu behandelnden Columns. -1 behandelt alle.</param>
    ''' <remarks></remarks>
    Public Shared Sub AutoSizeCols(ByVal Grid As C1FlexGrid, Optional ByVal Col As Integer = -1)
        SetRedrawToFalse(Grid)
        If Col = -1 Then ' update all cols
            For Each FG_Col As Column In Grid.Cols
                AutoSizeSpecificCol(Grid, FG_Col.Index)
            Next
        Else ' update only specific COL
            AutoSizeSpecificCol(Grid, Col)
        End If
        ResetRedrawToPreviousState(Grid)
    End Sub

    ''' <summary>
    ''' Stellt die Breite aller Cells in der Spalte genau richtig ein.
    ''' </summary>
    ''' <param name="Grid">Das FlexGrid, bei dem das benötigt wird.</param>
    ''' <param name="Col">Die Spalte, bei der das Cell steht.</param>
    Public Shared Sub AutoSizeSpecificCol(ByVal Grid As C1FlexGrid, ByVal Col As Integer)

        Dim FG_Column As Column = Grid.Cols.Item(Col)
        Dim Width As Integer = -1

        For RowIndex As Integer = 0 To Grid.Rows.Count - 1
            Dim StrData As String = CStr(FG_Column.Item(RowIndex))
            ' Every row is measured, fixed rows included, so header text can widen the column.
            Width = Math.Max(GetCellWidthToFitMeasureString(Grid, 2, StrData), Width)
            Dim OriginalImage As Image = Grid.GetCellImage(RowIndex, Col)
            If OriginalImage IsNot Nothing Then
                ' Cell images need their width plus 2 px. Without this check, a column of
                ' symbolised cells would be sized only to its text.
                Width = Math.Max(OriginalImage.Width + 2, Width)
            End If
        Next
        ' With no rows the width stays -1.
        FG_Column.Width = Width

    End Sub

    ''' <summary>
    ''' Verbreitert eine Spalte so, dass die Spalten zusammen die Breite der Tabelle ausfüllen.
    ''' </summary>
    ''' <param name="FlexGrid">Das FlexGrid, um das es geht.</param>
    ''' <param name="ColumnIndex">Der Index der Spalte, die verbreitert werden soll.</param>
    Public Shared Sub ExtendCol(ByVal FlexGrid As C1FlexGrid, ByVal ColumnIndex As Integer)

        If FlexGrid IsNot Nothing Then
            If ColumnIndex < FlexGrid.Cols.Count Then
                Dim ActualWensWidth As Integer = FlexGrid.Cols(ColumnIndex).WidthDisplay
                Dim TableWidth As Integer = FlexGrid.Width
                Dim TotalCellsWidth As Integer = 0
                For Each C As Column In FlexGrid.Cols
                    TotalCellsWidth += C.WidthDisplay
                Next

                ' Scrollbar
                If (FlexGrid.ScrollBarsVisible And ScrollBars.Vertical) <> 0 Then
                    ' A visible vertical scrollbar is counted as 16 px of used width.
                    TotalCellsWidth += 16
                End If

                ' 5 px are kept spare, so the columns end slightly short of the grid width.
                ' For a 600 px grid, 450 px of columns and a visible scrollbar: 600 - 466 - 5
                ' = 129 px are added.
                Const Epsilon = 5
                Dim ComputeValue As Integer = TableWidth - TotalCellsWidth - Epsilon
                ' The column only grows. When the columns already fill or exceed the grid,
                ' nothing changes.
                If ComputeValue > 0 Then
                    FlexGrid.Cols(ColumnIndex).Width = ActualWensWidth + ComputeValue
                    ' Width and WidthDisplay are both set to the same total.
                    FlexGrid.Cols(ColumnIndex).WidthDisplay = ActualWensWidth + ComputeValue
                End If
            End If
        End If

    End Sub

#End Region

#Region "Managed Handler"

    ''' <summary>
    ''' Diese Funktion fügt den Handler für geänderte Zellen hinzu oder entfernt ihn.
    ''' </summary>
    ''' <param name="Component">Die Komponente, die mit Handler bedacht werden soll.</param>
    ''' <param name="Handler">Der Handler (die Subroutine), die aufgerufen werden soll.</param>
    ''' <param name="Mode">Die Art des Umgangs mit dem Handler (Hinzufügen oder Entfernen).</param>
    Public Shared Function ManageHandlerForDirectValueChangedEvent(ByVal Component As C1FlexGrid, ByVal Handler As C1.Win.C1FlexGrid.RowColEventHandler, ByVal Mode As HandlerManagingMode) As Boolean

        ' Every mode other than Add removes the handler. Adding the same handler twice makes
        ' it run twice per change.
        If Mode = HandlerManagingMode.Add Then
            AddHandler Component.CellChanged, Handler
        Else
            RemoveHandler Component.CellChanged, Handler
        End If
        ' Always returns True.
        Return True

    End Function

#End Region

End Class
