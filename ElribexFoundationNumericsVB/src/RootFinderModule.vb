''' <summary>
''' Für das Suchen von Nullstellen und Extremstellen.
''' </summary>
''' <remarks></remarks>
Public Module RootFinderModule

#Region "Einzelne Punkte (tpoint)"

    ''' <summary>
    ''' Einzelner Punkt
    ''' </summary>
    ''' <remarks></remarks>
    Private Class tpoint
        Public x As Double ' Abszisse
        Public y As Double ' Ordinate

        ''' <summary>
        ''' Orders points by abscissa alone, for List.Sort. Points with equal x compare as 0, so a
        ''' repeated abscissa stays in the list as a second entry and is not merged.
        ''' </summary>
        Public Shared Function Comparison(ByVal a As tpoint, ByVal b As tpoint) As Integer
            If a.x < b.x Then
                Return -1
            ElseIf a.x > b.x Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

#End Region

#Region "Funktionswert am Intervallrand"
    ''' <summary>
    ''' Records what is known about the function at one end of an interval. Value holds the sign
    ''' class of the ordinate there, and extremum holds whether that end is a known minimum or
    ''' maximum. SetNewJob picks the next search task from this pair.
    ''' </summary>
    Private Class TBoundaryType
        ''' <summary>
        ''' Both fields start as unknown. SetNewJob treats an unknown sign like a non-positive one,
        ''' so a fresh bound leads to a maximum search.
        ''' </summary>
        Public value As tvalue = tvalue.unknown
        Public extremum As textremum = textremum.unknown

        Enum tvalue
            unknown
            root
            positive
            negative
        End Enum

        Enum textremum
            unknown
            none
            minimum
            maximum
        End Enum

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies both fields, so the new interval can change its bound without touching the
        ''' interval it was split from.
        ''' </summary>
        Public Sub New(ByVal alt As TBoundaryType)
            Me.value = alt.value
            Me.extremum = alt.extremum
        End Sub

    End Class
#End Region

#Region "Ergebnis"

    ''' <summary>
    ''' Klasse in die Ergebnisse von Berechnungen eingetragen werden
    ''' </summary>
    ''' <remarks></remarks>
    Private Class TResult
        ''' <summary>
        ''' Each value is paired with a _set flag, because a Double cannot mark "no value". Callers
        ''' read a value only when its flag is True. Several flags can be set by one call, such as a
        ''' root found at an end point during Add together with a probe request.
        ''' </summary>
        Public next_x As Double
        Public next_x_set As Boolean = False
        Public split_at_index As Integer
        Public split_at_index_set As Boolean = False
        Public new_root As Double
        Public new_root_set As Boolean = False
        Public new_minimum As Double
        Public new_minimum_set As Boolean = False
        Public new_maximum As Double
        Public new_maximum_set As Boolean = False
        ''' <summary>
        ''' Set only by FindMin or FindMax when the three points around the chosen extremum have
        ''' equal ordinates. Those routines then also mark the interval finished.
        ''' </summary>
        Public interval_is_const As Boolean = False ' Intervall ist konstant

    End Class

#End Region

#Region "Intervall (TIntervall)"

    ''' <summary>
    '''  Intervall
    '''  -(min_x, y1) Randpunkt eines Intervalls
    '''    Die ersten beiden Punkte des Intervalls
    '''  -(max_x, y2) Randpunkt eines Intervains
    '''    Die letzen beiden Punkte des Intervalls
    ''' </summary>
    ''' <remarks></remarks>
    Private Class TIntervall

#Region "Intervalleigenschaften"
        ''' <summary>
        ''' The interval's end abscissas. Add compares new points against them with exact equality
        ''' to decide whether a point lies on a boundary.
        ''' </summary>
        Public min_x As Double
        Public max_x As Double

        ''' <summary>
        ''' These are replaced, not shared, when an interval is split: the split constructor copies
        ''' the outer bound and derives the inner bound from the split point.
        ''' </summary>
        Public leftbound As TBoundaryType
        Public rightbound As TBoundaryType

        ''' <summary>
        ''' Auszuführende Aufgabe
        ''' </summary>
        ''' <remarks></remarks>
        Public aufgabentyp As taufgabentyp

        ''' <summary>
        ''' Gemessene oder Berechnete Punkte
        ''' </summary>
        ''' <remarks></remarks>
        Public points As New List(Of tpoint)


#End Region

#Region "Lokale Variablen"

        ''' <summary>
        ''' Schalter für Berechnung
        ''' </summary>
        ''' <remarks></remarks>
        Private calctoggle_root1 As Boolean = False
        ''' <summary>
        ''' Each toggle flips on every pass through its routine, so FindRoot, FindMin and FindMax
        ''' alternate between two ways of choosing the next probe. The state belongs to the
        ''' interval, so every interval alternates on its own.
        ''' </summary>
        Private calctoggle_root2 As Boolean = False
        Private calctoggle_min As Boolean = False
        Private calctoggle_max As Boolean = False

#End Region

#Region "Enthaltene Klassen"
        ''' <summary>
        ''' Picks which half of an existing interval the split constructor builds. up_to_index keeps
        ''' the points 0..index and from_index keeps the points index..end, so the split point
        ''' belongs to both halves.
        ''' </summary>
        Enum intervalcreationtype
            up_to_index
            from_index
        End Enum

        ''' <summary>
        ''' The current task of the interval. find_all is the start state, replaced by SetNewJob.
        ''' finished stops further probing. WorkOnInterval has search routines only for find_root,
        ''' find_minimum and find_maximum.
        ''' </summary>
        Enum taufgabentyp
            find_all
            find_extrema ' Suchen nach Extremstellen
            find_minimum ' Suchen nach Minimumsstelle
            find_maximum ' Suchen nach Maximumsstelle
            find_root ' Suchen nach Root
            finished ' Fertig mit der Berechnung im Intervall
        End Enum
#End Region

#Region "Initialisierung in den bearbeitungsfähigen Zustand"

        ''' <summary>
        ''' Erstellen eines neuen Intervalls
        ''' </summary>
        ''' <param name="min_xi">Kleinere Abszisse des Intervallrandes(noch ohne Punkte)</param>
        ''' <param name="max_xi">Größere Abszisse des Intervallrandes(noch ohne Punkte)</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal min_xi As Double, ByVal max_xi As Double, ByVal aufgabe As taufgabentyp)
            ' A fresh interval has no points yet. Add first asks for samples exactly at min_x and
            ' max_x before any search step runs.
            min_x = min_xi
            max_x = max_xi
            aufgabentyp = aufgabe

            leftbound = New TBoundaryType
            rightbound = New TBoundaryType
        End Sub

        ''' <summary>
        ''' Erstellen eines Intervalls aus einem anderen Intervall.  
        ''' </summary>
        ''' <param name="alt">Altes Intervall</param>
        ''' <param name="index">Index, auf den sich das Intervall beziehen soll</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal alt As TIntervall, ByVal index As Integer, ByVal creationtype As intervalcreationtype, ByVal result As TResult, ByVal SearchCriteria As SearchCriteria)
            ' Both halves are built from the same unsplit interval (see SplitIntervall). The
            ' chosen index lies between 1 and Count-2, so the neighbour read at index-1 or index+1
            ' always exists.
            Select Case creationtype
                Case intervalcreationtype.up_to_index
                    ' bis index
                    min_x = alt.min_x
                    ' The new right end is the split point itself.
                    max_x = alt.points.Item(index).x
                    leftbound = New TBoundaryType(alt.leftbound)
                    rightbound = New TBoundaryType
                    '-----------------------------------------------------------------------------------------------------

                    Dim y As Double = alt.points.Item(index).y
                    ' This bound is classified by the exact sign of y, without the min_delta_y
                    ' tolerance that Add applies at the original ends.
                    If y > 0 Then
                        rightbound.value = TBoundaryType.tvalue.positive
                    ElseIf y = 0 Then
                        rightbound.value = TBoundaryType.tvalue.root
                    Else
                        rightbound.value = TBoundaryType.tvalue.negative
                    End If
                    Dim x As Double = alt.points.Item(index).x
                    ' If the root that caused this split sits exactly at the split point, the
                    ' bound is marked as a root. The neighbour on the far side then decides the
                    ' extremum label. For example, with a negative point at index-1, the bound is
                    ' labelled maximum. SetNewJob later reads this label to choose the opposite
                    ' search.
                    If result.new_root_set Then
                        If result.new_root = x Then
                            rightbound.value = TBoundaryType.tvalue.root
                            If alt.points.Item(index - 1).y < 0 Then
                                rightbound.extremum = TBoundaryType.textremum.maximum
                            Else
                                rightbound.extremum = TBoundaryType.textremum.minimum
                            End If
                        End If
                    End If
                    ' A minimum or maximum found at the split point overrides the extremum label
                    ' set above.
                    If result.new_minimum_set Then
                        If result.new_minimum = x Then
                            rightbound.extremum = TBoundaryType.textremum.minimum
                        End If
                    End If
                    If result.new_maximum_set Then
                        If result.new_maximum = x Then
                            rightbound.extremum = TBoundaryType.textremum.maximum
                        End If
                    End If

                    '-----------------------------------------------------------------------------------------------------
                    For i As Integer = 0 To index
                        ' Point objects are shared with the old interval, not copied. They are
                        ' only read after insertion, so sharing them is harmless here.
                        Me.points.Add(alt.points.Item(i))
                    Next i
                Case intervalcreationtype.from_index
                    ' ab index
                    min_x = alt.points.Item(index).x
                    ' The far end and its known bound carry over unchanged from the old interval.
                    max_x = alt.max_x
                    leftbound = New TBoundaryType
                    rightbound = New TBoundaryType(alt.rightbound)
                    '-----------------------------------------------------------------------------------------------------

                    Dim y As Double = alt.points.Item(index).y
                    ' Mirror of the up_to_index case. Here the split point becomes the left bound,
                    ' classified by the exact sign of its ordinate.
                    If y > 0 Then
                        leftbound.value = TBoundaryType.tvalue.positive
                    ElseIf y = 0 Then
                        leftbound.value = TBoundaryType.tvalue.root
                    Else
                        leftbound.value = TBoundaryType.tvalue.negative
                    End If
                    Dim x As Double = alt.points.Item(index).x
                    ' When a root lies at the split point, the neighbour at index+1 sets the
                    ' extremum label: a negative neighbour gives maximum, otherwise minimum.
                    If result.new_root_set Then
                        If result.new_root = x Then
                            leftbound.value = TBoundaryType.tvalue.root
                            If alt.points.Item(index + 1).y < 0 Then
                                leftbound.extremum = TBoundaryType.textremum.maximum
                            Else
                                leftbound.extremum = TBoundaryType.textremum.minimum
                            End If
                        End If
                    End If
                    If result.new_minimum_set Then
                        If result.new_minimum = x Then
                            leftbound.extremum = TBoundaryType.textremum.minimum
                        End If
                    End If
                    If result.new_maximum_set Then
                        If result.new_maximum = x Then
                            leftbound.extremum = TBoundaryType.textremum.maximum
                        End If
                    End If
                    '-----------------------------------------------------------------------------------------------------
                    For i As Integer = index To alt.points.Count - 1
                        ' Copies from the split point through the old last point, so this half
                        ' starts and ends on the same abscissas as min_x and max_x.
                        Me.points.Add(alt.points.Item(i))
                    Next i
            End Select
            ' Each half receives its own task right away, based on the bounds just derived.
            SetNewJob(SearchCriteria)
        End Sub

#End Region

        ''' <summary>
        ''' Builds a one-line description of the interval for diagnostics: both ends with their sign
        ''' and extremum labels, followed by the task.
        ''' </summary>
        Public Function Text() As String
            Return "[" & _
            min_x & " ; " & _
            leftbound.value.ToString & " ; " & _
            leftbound.extremum.ToString & " - " & _
            max_x & " ; " & _
            rightbound.value.ToString & " ; " & _
            rightbound.extremum.ToString & "]" & _
            aufgabentyp.ToString
        End Function

#Region "Methoden"
        ''' <summary>
        ''' Neuen Punkt zum Intervall hinzufügen und Result zurückgeben.
        ''' 
        ''' </summary>
        ''' <param name="xy"></param>
        ''' <remarks></remarks>
        Public Function Add(ByVal xy As tpoint, ByVal SearchCriteria As SearchCriteria) As TResult
            ' Punkt anhängen
            Me.points.Add(xy)
            ' Punkt sortieren
            Me.points.Sort(AddressOf tpoint.Comparison)
            '------------------------------------------------------------------------------------ 

            ' Neues Ergebnis erstellen
            Dim result As New TResult
            ' Intervallrand testen
            If xy.x = Me.min_x Then
                ' An end-point sample within ±min_delta_y counts as zero. For example, with
                ' min_delta_y = 1e-6 and y = -4e-7, the left bound becomes a root and x is
                ' reported as a new root.
                If xy.y > SearchCriteria.min_delta_y Then
                    Me.leftbound.value = TBoundaryType.tvalue.positive
                ElseIf xy.y < -SearchCriteria.min_delta_y Then
                    Me.leftbound.value = TBoundaryType.tvalue.negative
                Else ' im Rahmen der Meßgenauigkeit Null
                    Me.leftbound.value = TBoundaryType.tvalue.root
                    result.new_root = xy.x
                    result.new_root_set = True
                End If
            End If
            ' This is not an ElseIf: for an interval with min_x = max_x, both ends are classified
            ' from the same point.
            If xy.x = Me.max_x Then
                If xy.y > SearchCriteria.min_delta_y Then
                    Me.rightbound.value = TBoundaryType.tvalue.positive
                ElseIf xy.y < -SearchCriteria.min_delta_y Then
                    Me.rightbound.value = TBoundaryType.tvalue.negative
                Else ' im Rahmen der Meßgenauigkeit Null
                    Me.rightbound.value = TBoundaryType.tvalue.root
                    result.new_root = xy.x
                    result.new_root_set = True
                End If
            End If

            ' Neue Aufgabe erstellen
            If Me.aufgabentyp = taufgabentyp.finished Then
                ' A finished interval still records end-point signs and reports end-point roots,
                ' but asks for no further probes.
                Return result
            End If

            ' The list is sorted, so item 0 is the smallest abscissa. Until the exact min_x has
            ' been sampled, the only request is min_x itself. For example, a first call with x =
            ' 0.5 on [0, 1] returns next_x = 0.
            If Me.points.Item(0).x <> Me.min_x Then
                '1. Punkt: nächstes x
                result.next_x = Me.min_x
                result.next_x_set = True
                Return result
            End If

            ' The same applies to the right end: the second request is max_x, so every search step
            ' later sees both ends sampled.
            If Me.points.Item(Me.points.Count - 1).x <> Me.max_x Then
                '2. Punkt: nächstes x
                result.next_x = Me.max_x
                result.next_x_set = True
                Return result
            End If

            ' The first time both ends are present, find_all is replaced by a real task before the
            ' interval is worked on.
            If Me.aufgabentyp = taufgabentyp.find_all Then
                ' Noch nicht festgelegt, welche Aufgabe bearbeitet wird.
                SetNewJob(SearchCriteria)
            End If
            ' Runs only when both ends are known. The result then carries either a probe, a found
            ' point, a split request or the constant flag.
            WorkOnInterval(result, SearchCriteria)

            Return result
        End Function

        ''' <summary>
        ''' Bearbeite das Intervall
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub WorkOnInterval(ByVal result As TResult, ByVal SearchCriteria As SearchCriteria)
            ' Damit das Intervall in max_x stetig ist.
            If Me.points.Count = 2 Then
                ' With only the two end samples, the midpoint is requested, so the search routines
                ' always have a middle point to build a triple from. For example, [0, 1] asks for
                ' 0.5.
                result.next_x = (max_x + min_x) * 0.5
                result.next_x_set = True
                Exit Sub
            End If

            ' In first-root mode, a strict sign pattern like -,+,- or +,-,+ means at least two
            ' sign changes lie in the interval. The interval is split at the middle point, so each
            ' half has one bracketed sign change between its ends.
            If SearchCriteria.findfirstrootonly Then
                ' Wenn nur nach der ersten Nullstelle gesucht wird, dann Intervall noch vorher in zwei Teilintervalle splitten.
                For i As Integer = 0 To Me.points.Count - 3
                    Dim y1 As Double = Me.points.Item(i).y
                    Dim y2 As Double = Me.points.Item(i + 1).y
                    Dim y3 As Double = Me.points.Item(i + 2).y
                    ' Exact zeros break the pattern, because the comparisons are strict. Such
                    ' points are reported as roots by FindRoot instead.
                    If (y1 < 0 And y2 > 0 And y3 < 0) Or (y1 > 0 And y2 < 0 And y3 > 0) Then
                        result.split_at_index = i + 1
                        result.split_at_index_set = True
                        Exit Sub
                    End If
                Next i
            End If

            ' The task must have been set by SetNewJob beforehand. Any other task, including
            ' find_all, find_extrema and finished, reaches the exception branch.
            Select Case aufgabentyp
                Case taufgabentyp.find_root ' Nullstelle suchen
                    FindRoot(result, SearchCriteria)
                Case taufgabentyp.find_minimum ' Minimum suchen
                    FindMin(result, SearchCriteria)
                Case taufgabentyp.find_maximum ' Maximum suchen
                    FindMax(result, SearchCriteria)
                Case Else
                    Throw Basics.ExceptionThrower.ForcedException("Fehler")
            End Select
        End Sub

        ''' <summary>
        ''' Chooses the task from the two bound records alone, in this order: first-root bracket,
        ''' roots at both ends, opposite extrema at the ends, one known extremum, and finally no
        ''' known extremum.
        ''' </summary>
        Public Sub SetNewJob(ByVal SearchCriteria As SearchCriteria)

            ' A finished interval is never reopened, so finishing is final for the lifetime of the
            ' RootFinder.
            If Me.aufgabentyp = taufgabentyp.finished Then Exit Sub

            ' In first-root mode, ends of opposite sign bracket a root, so the root search is
            ' chosen ahead of every other rule.
            If SearchCriteria.findfirstrootonly Then
                ' Wenn nur nach der ersten Nullstelle gesucht wird, dann ist hier das Intervall bereits gesplittet.
                If (Me.leftbound.value = TBoundaryType.tvalue.negative And Me.rightbound.value = TBoundaryType.tvalue.positive) Or
                    (Me.leftbound.value = TBoundaryType.tvalue.positive And Me.rightbound.value = TBoundaryType.tvalue.negative) Then
                    Me.aufgabentyp = taufgabentyp.find_root
                    Exit Sub
                End If
            End If

            ' Roots at both ends mean the function turns in between, so an extremum search is
            ' assigned.
            If Me.leftbound.value = TBoundaryType.tvalue.root And Me.rightbound.value = TBoundaryType.tvalue.root Then
                ' Links und rechts Nullstellen
                ' ->> suche nach Extremum
                Me.aufgabentyp = taufgabentyp.find_extrema
                Exit Sub
            ElseIf (Me.leftbound.extremum = TBoundaryType.textremum.minimum And Me.rightbound.extremum = TBoundaryType.textremum.maximum) Or (Me.leftbound.extremum = TBoundaryType.textremum.maximum And Me.rightbound.extremum = TBoundaryType.textremum.minimum) Then
                ' Links und rechts Extrema
                If (Me.leftbound.value = TBoundaryType.tvalue.negative And Me.rightbound.value = TBoundaryType.tvalue.positive) Or (Me.leftbound.value = TBoundaryType.tvalue.positive And Me.rightbound.value = TBoundaryType.tvalue.negative) Then
                    ' ->> suche nach Root
                    Me.aufgabentyp = taufgabentyp.find_root
                    ' A known minimum at one end and a maximum at the other, with opposite signs,
                    ' leave exactly the monotone stretch that crosses zero.
                    Exit Sub
                Else
                    ' ->> #### Interval ist verteilt. Hat mehrer Extremstellen! ####
                    Me.aufgabentyp = taufgabentyp.finished
                    ' Opposite extrema with equal sign classes give nothing to search for here, so
                    ' the interval is closed.
                    Exit Sub
                End If
            Else
                ' Links oder rechts ein Extrem bekannt
                If (Me.leftbound.extremum = TBoundaryType.textremum.maximum Or Me.rightbound.extremum = TBoundaryType.textremum.maximum) Then
                    ' Ein Maximum bekannt
                    ' --> nach dem Minimum suchen
                    Me.aufgabentyp = taufgabentyp.find_minimum
                    ' Minima and maxima alternate, so a known maximum at either end leads to a
                    ' search for the next minimum.
                    Exit Sub
                ElseIf (Me.leftbound.extremum = TBoundaryType.textremum.minimum Or Me.rightbound.extremum = TBoundaryType.textremum.minimum) Then
                    ' Ein Minimum bekannt
                    ' --> Nach dem Maximum suchen
                    Me.aufgabentyp = taufgabentyp.find_maximum
                    Exit Sub
                Else
                    ' Kein Extremum bekannt
                    ' Linken Randpunkt untersuchen
                    ' --> Nach irgendeinem Extremum suchen
                    If Me.leftbound.value = TBoundaryType.tvalue.positive Then
                        ' With no extremum known, the left sign picks a direction. A positive left
                        ' end suggests the function may dip, so the minimum is sought. Negative,
                        ' root and unknown all fall through to the maximum search.
                        Me.aufgabentyp = taufgabentyp.find_minimum
                        Exit Sub
                    Else
                        Me.aufgabentyp = taufgabentyp.find_maximum
                        Exit Sub
                    End If

                End If
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Bearbeitung = Suchen der Nullstellen
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub FindRoot(ByVal result As TResult, ByVal SearchCriteria As SearchCriteria)
            ' Two points give a secant step. For example, (0,-1) and (2,3) give 0 - (-1)·2/4 =
            ' 0.5. Equal ordinates would divide by zero, so the midpoint is used instead.
            If Me.points.Count = 2 Then
                ' Punktanzahl = 2 ==> Schnittpunkt der Sekante
                ' als neuen Intervallteiler verwenden,
                ' bei gleichen Ordinaten den Mittenwert
                Dim y_first As Double = Me.points.Item(0).y
                Dim y_second As Double = Me.points.Item(1).y
                If y_first = y_second Then
                    result.next_x = (Me.max_x + Me.min_x) * 0.5
                Else
                    Dim x_first As Double = Me.points.Item(0).x
                    Dim x_second As Double = Me.points.Item(1).x
                    result.next_x = x_first - y_first * (x_second - x_first) / (y_second - y_first)
                End If
                result.next_x_set = True
                Exit Sub
            End If

            ' The root search works on a triple of neighbouring points centred at this index. With
            ' exactly three points the triple is the whole list.
            Dim index_kDeltaxMax As Integer = 1
            If Me.points.Count > 3 Then
                ' wenn ein ordinatenvorzeichenwechsel vorliegt, Intervall einschränken

                Dim sch As Integer = -1
                ' Finds the first pair of neighbours whose ordinates have strictly opposite signs.
                ' sch is the index of the right member of that pair.
                For i As Integer = 1 To Me.points.Count - 1
                    Dim y_left As Double = Me.points.Item(i - 1).y
                    Dim y_right As Double = Me.points.Item(i).y

                    If y_left < 0 And y_right > 0 Then
                        sch = i : Exit For
                    ElseIf y_left > 0 And y_right < 0 Then
                        sch = i : Exit For
                    End If
                Next
                ' Successive calls alternate the triple between one centred on the left and one
                ' centred on the right member of the sign change. For example, with 5 points and
                ' sch = 3, the triples are 1..3 and then 2..4.
                If sch > -1 Then
                    If Me.calctoggle_root1 Then
                        Me.calctoggle_root1 = False
                        index_kDeltaxMax = sch
                    Else
                        Me.calctoggle_root1 = True
                        index_kDeltaxMax = sch - 1
                    End If
                    ' Keeps the centre between 1 and Count-2, so the triple never reaches past the
                    ' list ends.
                    If index_kDeltaxMax = 0 Then
                        index_kDeltaxMax = 1
                    End If
                    If index_kDeltaxMax = Me.points.Count - 1 Then
                        index_kDeltaxMax = index_kDeltaxMax - 1
                    End If
                Else
                    ' Punkt im Intervall mit der kleinsten Ordinate suchen
                    If points.Count > 3 Then
                        ' aber nur dann, wenn wenigstens drei Punkte im Intervall liegen.

                        Dim small_y_Value As Double = Math.Abs(Me.points.Item(index_kDeltaxMax).y)
                        ' Without a sign change, the interior point closest to zero becomes the
                        ' centre. Only indexes 1..Count-2 are scanned, so both neighbours exist.
                        For i As Integer = 2 To Me.points.Count - 2
                            Dim yactu As Double = Math.Abs(Me.points.Item(i).y)
                            If yactu < small_y_Value Then
                                small_y_Value = yactu
                                index_kDeltaxMax = i
                            End If
                        Next i
                    End If
                End If
            End If

            ' Abszisssen
            Dim x0 As Double = Me.points.Item(index_kDeltaxMax - 1).x
            ' Point spacings on each side of the centre. They are compared with min_delta_x to
            ' decide when a bracket is narrow enough.
            Dim x1 As Double = Me.points.Item(index_kDeltaxMax).x
            Dim x2 As Double = Me.points.Item(index_kDeltaxMax + 1).x
            Dim Deltax1 As Double = x1 - x0
            Dim Deltax2 As Double = x2 - x1

            ' Ordinatenwerte
            Dim y0 As Double = Me.points.Item(index_kDeltaxMax - 1).y
            Dim y1 As Double = Me.points.Item(index_kDeltaxMax).y
            Dim y2 As Double = Me.points.Item(index_kDeltaxMax + 1).y

            ' An exact zero in the triple is reported at once, with the left point checked first.
            ' This also means no ordinate below can be zero, so the ratio divisions that follow
            ' never divide by a zero ordinate.
            If y0 = 0 Then
                ' Links Nullstelle
                result.new_root = x0
                result.new_root_set = True
                Exit Sub
            End If

            If y1 = 0 Then
                ' Mitte Nullstelle
                result.new_root = x1
                result.new_root_set = True
                Exit Sub
            End If

            If y2 = 0 Then
                ' Rechts Nullstelle
                result.new_root = x2
                result.new_root_set = True
                Exit Sub
            End If

            ' Berechnung des reziproken Anstiegs

            If Me.calctoggle_root2 Then
                ' Flipped on every pass that reaches this point. On alternate passes, the
                ' tolerance checks below may force a bisection.
                Me.calctoggle_root2 = False
            Else
                Me.calctoggle_root2 = True
            End If

            ' For a sign change between x0 and x1: once that gap is below min_delta_x, x1 is
            ' accepted as the root. Otherwise, on alternate passes, an end ordinate already within
            ' ±min_delta_y forces bisection of the left pair.
            If (y0 < 0 And y1 > 0) Or (y0 > 0 And y1 < 0) Then
                ' links ein Root

                If Deltax1 < SearchCriteria.min_delta_x Then
                    result.new_root = x1
                    result.new_root_set = True
                    Exit Sub
                End If

                ' Nächster Teiler is der Mittelwert
                If calctoggle_root2 Then
                    ' An ordinate within the noise band makes interpolation unreliable, so halving
                    ' the bracket keeps it shrinking.
                    If Math.Abs(y0) <= SearchCriteria.min_delta_y Or Math.Abs(y1) <= SearchCriteria.min_delta_y Then
                        ' Im Rahmen der Meßgenauigkeit Null!
                        result.next_x = (x0 + x1) / 2
                        result.next_x_set = True
                        Exit Sub
                    End If
                End If
            End If

            ' The same tests run for the right pair. They are reached only when the left-pair
            ' tests did not exit.
            If (y1 < 0 And y2 > 0) Or (y1 > 0 And y2 < 0) Then
                ' rechts ein Root

                If Deltax2 < SearchCriteria.min_delta_x Then
                    result.new_root = x1
                    result.new_root_set = True
                    Exit Sub
                End If

                ' Nächster Teiler is der Mittelwert
                If calctoggle_root2 Then
                    If Math.Abs(y1) <= SearchCriteria.min_delta_y Or Math.Abs(y2) <= SearchCriteria.min_delta_y Then
                        ' Im Rahmen der Meßgenauigkeit Null!
                        result.next_x = (x1 + x2) / 2
                        result.next_x_set = True
                        Exit Sub
                    End If
                End If
            End If

            ' Interpolation ungerade --> keine Abschnittsweise Monotonie!

            Dim Lambda As Double = y1 / y2
            ' Inverse quadratic interpolation: x is fitted as a quadratic in y through the three
            ' points and evaluated at y = 0. For y = 2x-1 sampled at x = 0, 1, 2 (y = -1, 1, 3):
            ' Lambda = 1/3, mu = -1, nu = -1/3, Zaehler = 8/9, Nenner = -16/9, so x_root = 1 - 0.5
            ' = 0.5.
            Dim mu As Double = y1 / y0
            Dim nu As Double = y0 / y2
            Dim Zaehler As Double = mu * (nu * (Lambda - nu) * Deltax2 - (1 - Lambda) * Deltax1)
            Dim Nenner As Double = (nu - 1) * (Lambda - 1) * (mu - 1)
            ' A zero Nenner occurs when two ordinates of the triple are equal.
            Dim x_root As Double = x1 + Zaehler / Nenner

            ' The estimate is checked against the bracketing pair: the left pair when it changes
            ' sign, otherwise the right pair.
            If (y0 < 0 And y1 > 0) Or (y0 > 0 And y1 < 0) Then
                ' links ein Root gefunden
                If x_root < x0 Or x_root > x1 Or Deltax1 < 2 * SearchCriteria.min_delta_x Then
                    ' An estimate outside the bracket, or a bracket narrower than 2·min_delta_x,
                    ' falls back to bisection.
                    x_root = (x0 + x1) / 2
                ElseIf x_root < Me.points.Item(index_kDeltaxMax - 1).x + SearchCriteria.min_delta_x Then
                    ' Otherwise the probe is held at least min_delta_x inside each end. For
                    ' example, with x0 = 0, x1 = 1, min_delta_x = 0.1 and x_root = 0.05, the probe
                    ' becomes 0.1. This guarantees the bracket shrinks by at least that much.
                    x_root = Me.points.Item(index_kDeltaxMax - 1).x + SearchCriteria.min_delta_x
                ElseIf x_root > Me.points.Item(index_kDeltaxMax).x - SearchCriteria.min_delta_x Then
                    x_root = Me.points.Item(index_kDeltaxMax).x - SearchCriteria.min_delta_x
                End If
            Else
                ' rechts ein Root gefunden
                If x_root < Me.points.Item(index_kDeltaxMax).x Or x_root > Me.points.Item(index_kDeltaxMax + 1).x Or Deltax2 < 2 * SearchCriteria.min_delta_x Then
                    ' The right pair follows the same rules: midpoint when the estimate is outside
                    ' it or the pair is too narrow, otherwise a margin of min_delta_x from both
                    ' points.
                    x_root = (Me.points.Item(index_kDeltaxMax).x + Me.points.Item(index_kDeltaxMax + 1).x) / 2
                ElseIf x_root < Me.points.Item(index_kDeltaxMax).x + SearchCriteria.min_delta_x Then
                    x_root = Me.points.Item(index_kDeltaxMax).x + SearchCriteria.min_delta_x
                ElseIf x_root > Me.points.Item(index_kDeltaxMax + 1).x - SearchCriteria.min_delta_x Then
                    x_root = Me.points.Item(index_kDeltaxMax + 1).x - SearchCriteria.min_delta_x
                End If
            End If
            ' Without a sign change in the triple, the right-pair clamp still keeps the probe
            ' strictly between new abscissas.
            result.next_x = x_root
            result.next_x_set = True
            Exit Sub
        End Sub

        ''' <summary>
        ''' Bearbeitung 2 = Suchen der Minimumstelle
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub FindMin(ByVal result As TResult, ByVal SearchCriteria As SearchCriteria)

            ' With only the end samples, the midpoint is requested to create a middle point.
            If Me.points.Count = 2 Then
                ' Punktanzahl = 2 ==> Teile das Intervall
                ' Mittenwert als neuen Intervallteiler
                ' verwenden
                result.next_x = (Me.max_x + Me.min_x) / 2
                result.next_x_set = True
                Exit Sub
            End If

            ' Punkt mit kleinster Ordinate heraussuchen
            Dim index_kDeltaxMax As Integer = 1
            ' The centre is the first interior point with the smallest ordinate, found by scanning
            ' indexes 1..Count-2. Earlier interior points are therefore strictly higher, so y0 <
            ' y1 or y2 < y1 below can only happen when the lower neighbour is an interval end
            ' point.
            If Me.points.Count > 3 Then
                ' aber nur dann, wenn wenigstens drei Punkte im Intervall liegen.
                Dim small_y_Value As Double = Me.points.Item(index_kDeltaxMax).y
                For i As Integer = 2 To Me.points.Count - 2
                    Dim yactu As Double = Me.points.Item(i).y
                    If yactu < small_y_Value Then
                        small_y_Value = yactu
                        index_kDeltaxMax = i
                    End If
                Next i
            End If

            ' Ordinatenwerte
            Dim y0 As Double = Me.points.Item(index_kDeltaxMax - 1).y
            Dim y1 As Double = Me.points.Item(index_kDeltaxMax).y
            Dim y2 As Double = Me.points.Item(index_kDeltaxMax + 1).y

            ' A flat triple gives no direction to search in, so the interval is closed and flagged
            ' constant.
            If y0 = y1 And y1 = y2 Then
                ' Intervall ist konstant
                result.interval_is_const = True
                Me.aufgabentyp = taufgabentyp.finished
                Exit Sub
            End If

            ' Abszisssen
            Dim x0 As Double = points.Item(index_kDeltaxMax - 1).x
            Dim x1 As Double = points.Item(index_kDeltaxMax).x
            Dim x2 As Double = points.Item(index_kDeltaxMax + 1).x
            Dim Deltax_left As Double = x1 - x0
            Dim Deltax_right As Double = x2 - x1

            ' A lower end point means the minimum lies at the boundary. When the gap is below
            ' min_delta_x, that end is reported and labelled. Otherwise the next probe sits
            ' 0.9·min_delta_x inside it: for example, x0 = 0 and min_delta_x = 0.1 give 0.09.
            If y0 < y1 Then
                ' Links Minimum
                If Deltax_left < SearchCriteria.min_delta_x Then
                    ' Links Minimum gefunden
                    result.new_minimum = x0
                    result.new_minimum_set = True
                    Me.leftbound.extremum = TBoundaryType.textremum.minimum
                    Exit Sub
                Else
                    ' Zum Minmum links hin annähern
                    result.next_x = points.Item(index_kDeltaxMax - 1).x + SearchCriteria.min_delta_x_step
                    result.next_x_set = True
                    Exit Sub
                End If
            ElseIf y2 < y1 Then
                ' Rechts Minimum 
                If Deltax_right < SearchCriteria.min_delta_x Then
                    ' Rechts Minimum gefunden
                    result.new_minimum = x2
                    result.new_minimum_set = True
                    Me.rightbound.extremum = TBoundaryType.textremum.minimum
                    Exit Sub
                Else
                    ' Zum Minmum rechts hin annähern
                    result.next_x = points.Item(index_kDeltaxMax + 1).x - SearchCriteria.min_delta_x_step
                    result.next_x_set = True
                    Exit Sub
                End If
            End If

            ' Both spacings are at or below min_delta_x around the lowest interior point, so x1 is
            ' reported. The interval is split there, so each side can get its own task, with the
            ' split point labelled minimum.
            If Deltax_left <= SearchCriteria.min_delta_x And Deltax_right <= SearchCriteria.min_delta_x Then
                ' Links und rechst Minimum gefunden
                result.new_minimum = x1
                result.new_minimum_set = True
                ' The minimum point becomes the shared bound of both halves through
                ' SplitIntervall.
                result.split_at_index = index_kDeltaxMax
                result.split_at_index_set = True
                Exit Sub
            End If

            ' Berechnung des reziproken Anstiegs
            If calctoggle_min Then
                ' Alternating passes bisect the wider side of the triple, which guarantees the
                ' triple shrinks even when the parabola steps below stall.
                Me.calctoggle_min = False
                If Deltax_left > Deltax_right Then
                    result.next_x = (x0 + x1) / 2
                Else
                    result.next_x = (x1 + x2) / 2
                End If
                result.next_x_set = True
            Else
                Me.calctoggle_min = True
                ' Here y1 is the lowest of the three, so the absolute differences are y0-y1 and
                ' y2-y1.
                Dim Deltay2 As Double = Math.Abs(y1 - y2)
                Dim Deltay0 As Double = Math.Abs(y1 - y0)
                Dim Deltax1 As Double = Math.Abs(x1 - x0)
                Dim Deltax2 As Double = Math.Abs(x2 - x1)
                Dim Zaehler As Double = Deltax1 * Deltax1 * Deltay2 - Deltax2 * Deltax2 * Deltay0
                Dim Nenner As Double = Deltax1 * Deltay2 + Deltax2 * Deltay0

                ' Vertex of the parabola through the triple. For y = (x-1.5)² at x = 0, 1, 3:
                ' Deltay0 = 2, Deltay2 = 2, Zaehler = -6, Nenner = 6, giving 1 + 0.5 = 1.5.
                Dim x_kDeltaxMax As Double = x1 - 0.5 * Zaehler / Nenner
                ' A vertex within min_delta_x of x1 would add almost no information. It is moved a
                ' full 0.9·min_delta_x step to the side it leans toward, or to the midpoint of
                ' that side when the side is narrower than 2·min_delta_x.
                If x_kDeltaxMax > x1 - SearchCriteria.min_delta_x And x_kDeltaxMax < x1 + SearchCriteria.min_delta_x Then
                    ' Wenn zu nah an x1, dann nächsten Punkt mit in der Iterationsschrittweite erechnen.
                    If x_kDeltaxMax < x1 Then
                        If Deltax1 > 2 * SearchCriteria.min_delta_x Then
                            x_kDeltaxMax = x1 - SearchCriteria.min_delta_x_step
                        Else
                            ' weil Deltax1 < 2 imn_delta_x ist
                            x_kDeltaxMax = (x0 + x1) / 2
                        End If
                    Else
                        If Deltax2 > 2 * SearchCriteria.min_delta_x Then
                            x_kDeltaxMax = x1 + SearchCriteria.min_delta_x_step
                        Else
                            ' weil Deltax2 < 2 imn_delta_x ist
                            x_kDeltaxMax = (x1 + x2) / 2
                        End If
                    End If
                End If

                ' Endabfrage
                If x_kDeltaxMax < x0 + SearchCriteria.min_delta_x Then
                    ' Final guard keeping the probe at least min_delta_x inside the outer points
                    ' of the triple. A vertex outside the triple also lands here and is replaced
                    ' by a midpoint.
                    x_kDeltaxMax = (x0 + x1) / 2
                End If

                ' Same guard on the right side. It is applied after the left guard, so its
                ' midpoint wins if both apply.
                If x_kDeltaxMax > x2 - SearchCriteria.min_delta_x Then
                    x_kDeltaxMax = (x1 + x2) / 2
                End If

                result.next_x = x_kDeltaxMax
                result.next_x_set = True
                Exit Sub
            End If
        End Sub


        ''' <summary>
        ''' Bearbeitung 3 = Suchen der Maximumstelle
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub FindMax(ByVal result As TResult, ByVal SearchCriteria As SearchCriteria)

            ' Mirror of FindMin with the comparisons reversed. It starts by requesting the
            ' midpoint when only the end samples exist.
            If Me.points.Count = 2 Then
                ' Punktanzahl = 2 ==> Teile das Intervall
                ' Mittenwert als neuen Intervallteiler
                ' verwenden

                result.next_x = (Me.max_x + Me.min_x) / 2 ' Intervall schrumpfen
                result.next_x_set = True
                Exit Sub
            End If

            ' Punkt mit größter Ordinate heraussuchen
            Dim index_kDeltaxMax As Integer = 1
            ' The centre is the first interior point with the largest ordinate. A higher neighbour
            ' can therefore only be an interval end point.
            If Me.points.Count > 3 Then
                ' aber nur dann, wenn wenigstens drei Punkte im Intervall liegen.
                Dim large_y_Value As Double = Me.points.Item(index_kDeltaxMax).y
                For i As Integer = 2 To Me.points.Count - 2
                    Dim yactu As Double = Me.points.Item(i).y
                    If yactu > large_y_Value Then
                        large_y_Value = yactu
                        index_kDeltaxMax = i
                    End If
                Next i
            End If

            ' Ordinatenwerte
            Dim y0 As Double = Me.points.Item(index_kDeltaxMax - 1).y
            Dim y1 As Double = Me.points.Item(index_kDeltaxMax).y
            Dim y2 As Double = Me.points.Item(index_kDeltaxMax + 1).y

            ' A flat triple closes the interval and sets the constant flag, as in FindMin.
            If y0 = y1 And y1 = y2 Then
                ' Intervall ist konstant
                result.interval_is_const = True
                Me.aufgabentyp = taufgabentyp.finished
                Exit Sub
            End If

            ' Abszisssen
            Dim x0 As Double = points.Item(index_kDeltaxMax - 1).x
            Dim x1 As Double = points.Item(index_kDeltaxMax).x
            Dim x2 As Double = points.Item(index_kDeltaxMax + 1).x
            Dim Deltax_left As Double = x1 - x0
            Dim Deltax_right As Double = x2 - x1

            ' A higher end point is accepted once its gap is below min_delta_x and is labelled
            ' maximum on that bound. Otherwise a probe is placed 0.9·min_delta_x inside it.
            If y0 > y1 Then
                ' Links Maximum
                If Deltax_left < SearchCriteria.min_delta_x Then
                    ' Links Maximum gefunden
                    result.new_maximum = x0
                    result.new_maximum_set = True
                    Me.leftbound.extremum = TBoundaryType.textremum.maximum
                    Exit Sub
                Else
                    ' Zum Maximum links hin annähern
                    result.next_x = points.Item(index_kDeltaxMax - 1).x + SearchCriteria.min_delta_x_step
                    result.next_x_set = True
                    Exit Sub
                End If
            ElseIf y2 > y1 Then
                ' Rechts Maximum 
                If Deltax_right < SearchCriteria.min_delta_x Then
                    ' Rechts Maximum gefunden
                    result.new_maximum = x2
                    result.new_maximum_set = True
                    Me.rightbound.extremum = TBoundaryType.textremum.maximum
                    Exit Sub
                Else
                    ' Zum Maximum rechts hin annähern
                    result.next_x = points.Item(index_kDeltaxMax + 1).x - SearchCriteria.min_delta_x_step
                    result.next_x_set = True
                    Exit Sub
                End If
            End If

            ' Both spacings at or below min_delta_x around the highest interior point report x1
            ' and split the interval there.
            If Deltax_left <= SearchCriteria.min_delta_x And Deltax_right <= SearchCriteria.min_delta_x Then
                ' Links und rechst Maximum gefunden
                result.new_maximum = x1
                result.new_maximum_set = True
                result.split_at_index = index_kDeltaxMax
                result.split_at_index_set = True
                Exit Sub
            End If

            ' Berechnung des reziproken Anstiegs
            If calctoggle_max Then
                ' Alternate passes bisect the wider side of the triple.
                Me.calctoggle_max = False
                If Deltax_left > Deltax_right Then
                    result.next_x = (x0 + x1) / 2
                Else
                    result.next_x = (x1 + x2) / 2
                End If
                result.next_x_set = True
            Else
                Me.calctoggle_max = True
                Dim Deltay2 As Double = Math.Abs(y1 - y2)
                Dim Deltay0 As Double = Math.Abs(y1 - y0)
                Dim Deltax1 As Double = Math.Abs(x1 - x0)
                Dim Deltax2 As Double = Math.Abs(x2 - x1)
                Dim Zaehler As Double = Deltax1 * Deltax1 * Deltay2 - Deltax2 * Deltax2 * Deltay0
                Dim Nenner As Double = Deltax1 * Deltay2 + Deltax2 * Deltay0

                ' Parabola vertex with the same formula as FindMin. Because y1 is the largest
                ' value here, the absolute differences are y1-y0 and y1-y2.
                Dim x_kDeltaxMax As Double = x1 - 0.5 * Zaehler / Nenner
                If x_kDeltaxMax > x1 - SearchCriteria.min_delta_x And x_kDeltaxMax < x1 + SearchCriteria.min_delta_x Then
                    ' Wenn zu nah an x1, dann nächsten Punkt mit in der Iterationsschrittweite erechnen.
                    If x_kDeltaxMax < x1 Then
                        ' Unlike FindMin, the step is taken without checking the width of the
                        ' side. The end guards below then pull the probe to a midpoint if it lands
                        ' within min_delta_x of x0 or x2.
                        x_kDeltaxMax = x1 - SearchCriteria.min_delta_x_step
                    Else
                        x_kDeltaxMax = x1 + SearchCriteria.min_delta_x_step
                    End If
                End If

                ' Endabfrage
                If x_kDeltaxMax < x0 + SearchCriteria.min_delta_x Then
                    x_kDeltaxMax = (x0 + x1) / 2
                End If

                ' Right-side end guard. It runs after the left guard and therefore takes
                ' precedence.
                If x_kDeltaxMax > x2 - SearchCriteria.min_delta_x Then
                    x_kDeltaxMax = (x1 + x2) / 2
                End If

                result.next_x = x_kDeltaxMax
                result.next_x_set = True
                Exit Sub
            End If
        End Sub

#End Region
    End Class

#End Region

#Region "Klasse RootFinder, hier Suche ausführen:"
    ''' <summary>
    ''' Tolerances shared by every interval of one RootFinder. min_delta_x is the abscissa
    ''' resolution. min_delta_x_step is the probe offset used near points. min_delta_y is the band
    ''' around zero that still counts as a root.
    ''' </summary>
    Private Class SearchCriteria
        Public min_delta_x As Double
        Public min_delta_x_step As Double
        Public min_delta_y As Double
        Public findfirstrootonly As Boolean
    End Class

    ''' <summary>
    ''' Klasse für das finden von Nullstellen und Extremstellen
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RootFinder
        ''' <summary>
        ''' Passed to every interval call, so all intervals use the same tolerances.
        ''' </summary>
        Private SearchCriteria As SearchCriteria

        ''' <summary>
        ''' Counts calls to SolveMultiple.
        ''' </summary>
        Public step_i As Integer

        ''' <summary>
        ''' Results collect in the order they are found, not sorted by x.
        ''' </summary>
        Public roots As New List(Of Double)
        Public minima As New List(Of Double)
        Public maxima As New List(Of Double)

        ''' <summary>
        ''' The intervals stay ordered by x and adjacent, with neighbours sharing an end abscissa.
        ''' AddToInterval relies on this to route a point to the first interval whose max_x is not
        ''' below it.
        ''' </summary>
        Private intervalle As New List(Of TIntervall)

#Region "Konstruktor"
        ''' <summary>
        ''' Initialiserung des Nullstellensuchers
        ''' </summary>
        ''' <param name="min_xi">Kleinster x-Wert des zusuchenden Gebietes</param>
        ''' <param name="max_xi">Größter x-Wert des zusuchenenden Gbietes</param>
        ''' <param name="min_delta_x_i">Abbruchbedingung für  |x2-x1| </param>
        ''' <param name="min_delta_y_i">Entscheidengrenze zwischen +/-/Null</param>
        ''' <param name="ifindfirstrootonly"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal min_xi As Double, ByVal max_xi As Double, ByVal min_delta_x_i As Double, ByVal min_delta_y_i As Double, ByVal ifindfirstrootonly As Boolean)

            ' The probe step of 0.9·min_delta_x lets a point placed one step from a neighbour pass
            ' the "gap < min_delta_x" tests on the next pass.
            SearchCriteria = New SearchCriteria
            Me.SearchCriteria.min_delta_x = min_delta_x_i
            Me.SearchCriteria.min_delta_x_step = Me.SearchCriteria.min_delta_x * 0.9
            Me.SearchCriteria.min_delta_y = min_delta_y_i
            Me.SearchCriteria.findfirstrootonly = ifindfirstrootonly

            Me.step_i = 0

            ' The search begins with a single interval over the whole range, whose task is decided
            ' once both ends are sampled.
            Dim intervall As New TIntervall(min_xi, max_xi, TIntervall.taufgabentyp.find_all)
            intervalle.Add(intervall)
        End Sub

#End Region
#Region "Methode intervall spalten"
        ''' <summary>
        ''' Intervall spalten
        ''' </summary>
        ''' <param name="i_intervall"></param>
        ''' <param name="index"></param>
        ''' <param name="result"></param>
        ''' <remarks></remarks>
        Private Sub SplitIntervall(ByVal i_intervall As Integer, ByVal index As Integer, ByVal result As TResult)
            ' Both halves are built from the unsplit interval before it is removed.
            Dim neu As New TIntervall(intervalle.Item(i_intervall), index, TIntervall.intervalcreationtype.up_to_index, result, Me.SearchCriteria)
            Dim alt As New TIntervall(intervalle.Item(i_intervall), index, TIntervall.intervalcreationtype.from_index, result, Me.SearchCriteria)
            intervalle.RemoveAt(i_intervall)
            ' Inserting the right half and then the left half at the same position leaves left
            ' before right, which keeps the list ordered by x.
            intervalle.Insert(i_intervall, alt)
            intervalle.Insert(i_intervall, neu)
        End Sub
#End Region

        Private Function AddToInterval(ByVal xy As tpoint, ByVal SearchCriteria As SearchCriteria) As TResult
            ' A point exactly on a shared boundary goes to the left interval only. An x above the
            ' last max_x matches no interval and reaches the exception.
            For i As Integer = 0 To intervalle.Count - 1
                If xy.x <= intervalle.Item(i).max_x Then
                    Dim result As TResult = intervalle.Item(i).Add(xy, SearchCriteria)
                    ' A split takes priority. A found root closes the interval. Otherwise the task
                    ' is re-evaluated from the possibly updated bounds.
                    If result.split_at_index_set Then
                        SplitIntervall(i, result.split_at_index, result)
                    ElseIf result.new_root_set Then
                        intervalle.Item(i).aufgabentyp = TIntervall.taufgabentyp.finished
                    Else
                        intervalle.Item(i).SetNewJob(SearchCriteria)
                    End If
                    Return result
                End If
            Next i
            Throw Basics.ExceptionThrower.ForcedException("Fehler")
        End Function


        ''' <summary>
        ''' Einen Funktionswert an stelle X anhängen
        ''' </summary>
        ''' <param name="new_x">Neuer (falls erforderlich) verschieren von Abszisse X, der von der Funktion schon z(y) vermessen werden sollte.</param>
        ''' <param name="new_y">Neuer Funktionswert (Ordinate) der vermessen vorliegt.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SolveMultiple(ByRef new_x As Double, ByVal new_y As Double) As Boolean
            ' nächsten 2. Punkt und Djoint berechnen
            step_i += 1

            ' Protocol: the caller evaluates the function at new_x and passes the ordinate. False
            ' means evaluate again at the updated new_x. True means stop. The first call may use
            ' any x inside the range, because the interval then asks for its ends.
            Dim newpoint As New tpoint()
            newpoint.x = new_x
            newpoint.y = new_y
            ' The point goes to exactly one interval. Roots, minima and maxima in the result are
            ' appended to the public lists below.
            Dim result As TResult = AddToInterval(newpoint, Me.SearchCriteria)
            If result.new_root_set Then
                roots.Add(result.new_root)
                ' In first-root mode, the first recorded root ends the search immediately.
                If Me.SearchCriteria.findfirstrootonly Then
                    Return True
                End If
            End If
            If result.new_minimum_set Then
                minima.Add(result.new_minimum)
            End If
            If result.new_maximum_set Then
                maxima.Add(result.new_maximum)
            End If

            ' Wurde ein neuer Calclauf gestartet?
            ' Gib den Schrittweiten-Vorschlag zurück
            If result.next_x_set Then
                ' new_x is ByRef, so the suggested abscissa is handed straight back to the caller.
                new_x = result.next_x
                Return False
            End If
            ' The updated interval offered no probe, so each unfinished interval is asked in
            ' order; results found along the way are recorded too. An interval that was split or
            ' given a new job is asked again, until it offers a probe or is finished.
            Dim i As Integer = 0
            ' Count is re-read on each pass, because a split inserts an interval in place of the
            ' one at i.
            Do While i < intervalle.Count
                ' finden des bearbeitungsfähigen Intervalls,
                ' bei dem die Schrittweite vorgeschlagen werden kann.

                If Not intervalle.Item(i).aufgabentyp = TIntervall.taufgabentyp.finished Then
                    ' Each interval is worked on with a fresh result, so flags from a previous
                    ' interval never carry over.
                    Dim result_i As New TResult
                    intervalle.Item(i).WorkOnInterval(result_i, Me.SearchCriteria)
                    If result_i.new_root_set Then roots.Add(result_i.new_root)
                    If result_i.new_minimum_set Then minima.Add(result_i.new_minimum)
                    If result_i.new_maximum_set Then maxima.Add(result_i.new_maximum)
                    ' The same bookkeeping as in AddToInterval, applied to the interval at i.
                    If result_i.split_at_index_set Then
                        SplitIntervall(i, result_i.split_at_index, result_i)
                    ElseIf result_i.new_root_set Then
                        intervalle.Item(i).aufgabentyp = TIntervall.taufgabentyp.finished
                    Else
                        intervalle.Item(i).SetNewJob(Me.SearchCriteria)
                    End If
                    ' Wurde ein neuer Calclauf gestartet?
                    ' Gib den Schrittweiten-Vorschlag zurück
                    If result_i.next_x_set Then
                        ' The first unfinished interval that offers a probe decides the next
                        ' evaluation, so intervals are refined from left to right.
                        new_x = result_i.next_x
                        Return False
                    End If
                Else
                    ' Only a finished interval advances i, so every interval before i is finished
                    ' when the loop moves on.
                    i += 1
                End If
            Loop
            ' True here means every interval is finished and no probe is pending.
            Return True
        End Function
    End Class
#End Region

End Module
