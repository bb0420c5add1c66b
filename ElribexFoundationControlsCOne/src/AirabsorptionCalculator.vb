' Shows a form that tabulates atmospheric sound absorption in dB/km, with relative humidities from
' 0 to 100 % as rows and a series of frequencies as columns. Calc reads the numeric and option
' inputs and builds the frequency list as a third-octave, octave or single-tone series. It then
' rebuilds the whole grid from scratch. The Load handler runs Calc once, and each value or
' selection change handler shown runs it again. The grid is the only state the methods share, and
' the export button writes it to a timestamped spreadsheet file on the desktop.
Imports System.IO

Public Class AirabsorptionCalculator

#Region "Konstrukion und Initialisierung"

    ''' <summary>
    ''' Neues Objekt; setzt das Symbol des Formulars.
    ''' </summary>
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.

        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Dim ImgData = Elribex.Resources.ShoMo.Ribbon.ControlImages.Luftabsorption
        Dim IconSetting As New Supplies.IconingSettings(24)
        Dim ReferenceKey As String = ""
        Dim ResourceType As Supplies.ResourceType = Nothing
        ' Renders the embedded resource image as a 24-pixel PNG, which is then loaded into a
        ' bitmap to obtain an icon handle for the form.
        Dim ImageAsPNG = Supplies.Iconing.GetImageAsPNG(ImgData, IconSetting, ReferenceKey, ResourceType, False)
        Using Bmp As New System.Drawing.Bitmap(ImageAsPNG)
            Dim HIcon As IntPtr = Bmp.GetHicon
            Using TempIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(HIcon)
                ' The icon created from the handle is cloned before the Using blocks dispose of
                ' the bitmap and the temporary icon, so the form keeps its own copy.
                Me.Icon = CType(TempIcon.Clone(), System.Drawing.Icon)
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Setzt beim Laden Titel, Tooltips und Darstellung und berechnet die Tabelle.
    ''' </summary>
    Private Sub AirabsorptionCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Berechnung der Luftabsorption"
        Me.conMain.Dock = DockStyle.Fill

        Me.SetTooltips()

        Me.SetVisualStyle("", False, True)

        Me.SetToolTip(inpbutExit, "Beendet das Werkzeug")
        Me.SetToolTip(inpbutToEXCEL, "Speichert die Ergebnistabelle als EXCEL-Tabelle auf dem Desktop")
        Me.SetToolTip(inpnumBandCount, "Anzahl der Frequenzen(Frequenzbänder), für die der Absorptionskoeffizient bestimmt werden soll")
        Me.SetToolTip(inpnumPressure, "Umgebungsdruck in Pa (Normaldruck in Meereshöhe 101325 Pa = 1013,325 hPa)")
        Me.SetToolTip(inpnumStartFrequency, "Die Startfrequenz, von der ab je nach Einstellungen für Terz, Oktav oder Einzelton der Frequenzbereich bestimmt wird.")
        Me.SetToolTip(inpnumStep, "Frequenzschritt bei der Bestimmung des Frequenzbereichs im Fall von Einzeltönen")
        Me.SetToolTip(inpnumTemperature, "Umgebungstemperatur in K (0°C = 273,15 K)")
        Me.SetToolTip(inpoptANSI, "Berechnung nach dem Schema der Norm ANSI S.26, 1978")
        Me.SetToolTip(inpoptISO, "Berechnung nach dem Schema der Norm DIN ISO 9613-1, 1993")
        Me.SetToolTip(inpoptOctave, "Frequenzschema Oktaven (Es werden exakte Werte zur Berechnung genutzt!)")
        Me.SetToolTip(inpoptThirdOctave, "Frequenzschema Terzen (Es werden exakte Werte zur Berechnung genutzt!)")
        Me.SetToolTip(inpoptSingleTone, "Einzeltöne (Die Berechnung erfolgt genau bei den Frequenzen.")

        ' Fills the grid with the default inputs on first display; after that, the change handlers
        ' rebuild it.
        Calc()

    End Sub

#End Region

#Region "Implementierung"

    ''' <summary>
    ''' Berechnet eine Tabelle mit Absorptionskoeffizienten.
    ''' </summary>
    Private Sub Calc()

        Dim Row1 As C1.Win.C1FlexGrid.Row = Nothing
        Dim Row2 As C1.Win.C1FlexGrid.Row = Nothing
        Dim DataRow As C1.Win.C1FlexGrid.Row = Nothing
        Dim HeadRow As C1.Win.C1FlexGrid.Row = Nothing

        Dim StartF As Double = Convert.ToDouble(inpnumStartFrequency.Value)
        Dim Step1 As Double = Convert.ToDouble(inpnumStep.Value)
        Dim CountBands As Integer = Convert.ToInt32(inpnumBandCount.Value)
        ' Both option groups are read by index. For the ISO control, index 0 means ISO 9613-1 and
        ' any other index means ANSI. For the single-tone control, index 0, 1 or 2 selects
        ' third-octave, octave or single tones, and that same index drives the header text, the
        ' frequency series and the bandwidth passed below.
        Dim CalcOptionISO As Integer = inpoptISO.SelectedIndex
        Dim CalcOptionSingleTone As Integer = inpoptSingleTone.SelectedIndex
        Dim TempK As Double = Convert.ToDouble(inpnumTemperature.Value)
        Dim Press As Double = Convert.ToDouble(inpnumPressure.Value)
        Dim Hz1 As Double = 0
        Dim TextHeader1 As String = ""

        ' Texte und Namen generieren
        Select Case CalcOptionSingleTone
            Case 0 ' Terzband
                TextHeader1 = "Terz-"
            Case 1 ' Oktavband
                TextHeader1 = "Oktav-"
            Case 2 ' Einzelton
                TextHeader1 = "Einzelton-"
        End Select

        ' Pressure and temperature are appended with plain ToString, so the decimal separator in
        ' the title follows the current culture.
        TextHeader1 &= "Absorptionskoeffizenten für den Umgebungsdruck von " & Press.ToString & " Pa bei einer Temperatur von " & TempK.ToString & " K "

        If CalcOptionISO = 0 Then
            TextHeader1 &= "nach DIN ISO 9613-1"

        Else
            TextHeader1 &= "nach ANSI S.26"

        End If


        ' Initialisierung der Frequenzwerte
        Hz1 = StartF

        ' Liste mit Frequenzen
        Dim Frequencies As New List(Of Double)

        ' Berechnung in geomtreischer Reihe unter Berücksichtigung der Option Terz-, Oktav- und Einzeltonbreite
        Select Case CalcOptionSingleTone
            Case 0 ' Terz
                ' The start value is first divided by one third-octave step, so the loop's
                ' multiply-before-add makes the first entry equal StartF; for example, StartF 100
                ' with 3 bands gives 100, 125.99 and 158.74 Hz.
                Hz1 = Hz1 / 2 ^ (1 / 3)
                For i As Integer = 0 To CountBands - 1
                    Hz1 *= 2 ^ (1 / 3)
                    Frequencies.Add(Hz1)
                Next
            Case 1 ' Octave
                ' Same pattern with a factor of 2, so StartF 100 with 3 bands gives 100, 200 and
                ' 400 Hz.
                Hz1 = Hz1 / 2 ^ (1 / 1)
                For i As Integer = 0 To CountBands - 1
                    Hz1 *= 2 ^ (1 / 1)
                    Frequencies.Add(Hz1)
                Next
            Case 2 ' Einzelton
                For i As Integer = 0 To CountBands - 1
                    ' Linear series: StartF 100, step 50 and 3 bands give 100, 150 and 200 Hz.
                    ' With a band count of 0, every branch leaves the list empty and the grid gets
                    ' only the humidity column.
                    Hz1 = StartF + i * Step1
                    Frequencies.Add(Hz1)
                Next
        End Select


        Dim Humidities As New List(Of Double)

        ' Humidity starts at the Integer default 0, so the post-tested loop yields 21 values: 0,
        ' 5, and so on up to 100.
        Dim Humidity As Integer
        Do
            Humidities.Add(Humidity)
            Humidity += 5
        Loop While Humidity <= 100

        With Me.grdAbsorption
            ' Redraw is off while the grid is cleared and rebuilt and is switched back on at the
            ' end. Clear and a row count of 0 drop everything from the previous run, and there is
            ' one column per frequency plus column 0 for humidity.
            .Redraw = False
            .Clear()
            .Rows.Count = 0
            .Cols.Count = Frequencies.Count + 1

            HeadRow = .Rows.Add
            HeadRow(0) = TextHeader1

            Row1 = .Rows.Add
            Row2 = .Rows.Add

            Row1(0) = "rel. Feuchte"
            Row2(0) = "%"

            ' The three rows added above (title, frequency labels, unit) become the fixed header
            ' rows; every row added after this is a data row, one per humidity.
            .Rows.Fixed = 3

            For Each Hum As Double In Humidities

                DataRow = .Rows.Add
                DataRow(0) = Hum
                Dim index As Integer = 0

                For Each Freq As Double In Frequencies
                    ' index starts at 1 so that column 0 stays free for humidity. The header cells
                    ' receive the same text again for every humidity row.
                    index += 1

                    ' Decimal places shrink as the frequency grows: 8.5 shows as 8.50 Hz, 31.5 as
                    ' 31.5 Hz and 125.99 as 126 Hz.
                    Select Case Freq
                        Case Is < 10
                            Row1(index) = Format(Freq, "0.00") & " Hz"
                        Case Is < 100
                            Row1(index) = Format(Freq, "0.0") & " Hz"
                        Case Else
                            Row1(index) = Format(Freq, "0") & " Hz"
                    End Select
                    Row2(index) = "dB/km"

                    ' Band optionen, inkl. Norm optionen
                    Select Case CalcOptionSingleTone
                        Case 0 ' Terz
                            If CalcOptionISO = 0 Then ' ISO
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.ThirdOctave, Acoustics.Acoustics.NormativeReference.ISO9613), "0.000")
                            Else ' ANSI
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.ThirdOctave, Acoustics.Acoustics.NormativeReference.ANSI_S26), "0.000")
                            End If
                        Case 1 ' Oktav
                            If CalcOptionISO = 0 Then ' ISO
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.Octave, Acoustics.Acoustics.NormativeReference.ISO9613), "0.000")
                            Else ' ANSI
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.Octave, Acoustics.Acoustics.NormativeReference.ANSI_S26), "0.000")
                            End If
                        Case 2 ' Einzelton
                            If CalcOptionISO = 0 Then ' ISO
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.PureTone, Acoustics.Acoustics.NormativeReference.ISO9613), "0.000")
                            Else ' ANSI
                                DataRow(index) = Format(1000 * Acoustics.Acoustics.GetAtmosphericAbsorptionCoefficientBand(Freq, Press, Hum, TempK, Acoustics.Acoustics.Bandwidth.PureTone, Acoustics.Acoustics.NormativeReference.ANSI_S26), "0.000")
                            End If
                    End Select

                Next

            Next

            ' The humidity column is right-aligned in data rows and centred in the header rows,
            ' and the title and frequency label rows are centred.
            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Rows(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Rows(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Rows(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ' Überschrift einer Tabelle horizontal mittig zentrieren
            Dim rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            ' Custom merging lets only the ranges listed in MergedRanges merge, so row 0 becomes a
            ' single title cell spanning all columns while the other cells stay separate.
            .AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .MergedRanges.Add(rng)

            ' Borders are drawn after all content is in place, and the columns and rows are then
            ' autosized to the final text.
            FlexGridTools.FrameCells(Me.grdAbsorption, Nothing, KnownColor.Black, C1.Win.C1FlexGrid.BorderStyleEnum.Flat, 1)

            ' Optimiertes Autosizing
            .AutoSizeCols()
            .AutoSizeRows()

            .Redraw = True

        End With

    End Sub

    ''' <summary>
    ''' Each input change rebuilds the whole table from the current control values; nothing is
    ''' cached between runs.
    ''' </summary>
    Private Sub intnumPressure_ValueChanged(sender As Object, e As EventArgs) Handles inpnumPressure.ValueChanged
        Call Calc()
    End Sub

    Private Sub inpnumTemperature_ValueChanged(sender As Object, e As EventArgs) Handles inpnumTemperature.ValueChanged
        Call Calc()
    End Sub

    Private Sub inpnumStartFrequency_ValueChanged(sender As Object, e As EventArgs) Handles inpnumStartFrequency.ValueChanged
        Call Calc()
    End Sub

    Private Sub inpnumBandCount_ValueChanged(sender As Object, e As EventArgs) Handles inpnumBandCount.ValueChanged
        Call Calc()
    End Sub

    Private Sub inpnumStep_ValueChanged(sender As Object, e As EventArgs) Handles inpnumStep.ValueChanged
        Call Calc()
    End Sub

    Private Sub inpoptThirdOctave_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptThirdOctave.SelectedIndexChanged
        Call Calc()
    End Sub

    Private Sub inpoptISO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptISO.SelectedIndexChanged
        Call Calc()
    End Sub

    '''<summary> Tool schließen. </summary>
    '''<remarks>Event, no remarks.</remarks>
    Private Sub inpbutExit_Click(sender As Object, e As EventArgs) Handles inpbutExit.Click
        ' Hides the form rather than closing it, so the instance and its grid remain in place.
        Me.Hide()
    End Sub

    '''<summary> Speichert die Ergebnistabelle an EXCEL Tabelle auf dem Desktop. </summary>
    '''<remarks>Event, Speichert die Ergebnistabelle an EXCEL Tabelle auf dem Desktop mit dem Zeitstempel als Namen.</remarks>
    Private Sub inpbutToEXCEL_Click(sender As Object, e As EventArgs) Handles inpbutToEXCEL.Click
        Dim PathDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        ' The timestamp runs down to seconds, which gives each export its own file name unless two
        ' exports happen within the same second, in which case they target the same path.
        PathDesktop = IO.Path.Combine(PathDesktop, "Tabelle_Alpha_" & Format(Now(), "yyyy-MM-dd-HH-mm-ss") & ".xls")
        C1.Win.C1FlexGrid.Extensions.SaveExcel(grdAbsorption, PathDesktop, CType(369, C1.Win.C1FlexGrid.FileFlags))
        ' Reports the full path so the user can find the file.
        MSGBox("Die Tabelle wurde als EXCEL-Datei unter " & PathDesktop & " gespeichert", MsgBoxStyle.Information, Nothing, "", "")

    End Sub

#End Region

End Class
