' Ribbon handlers copy control values and editor results into CurrentSettings (axes, area, diagram
' or output), set the matching changed flag and then call ApplySettingsToChart with
' CurrentSettings. The handlers for checkboxes, toggles, the colour-generation list and the text
' and font fields return early while InternalCall is set, and several also return when
' CurrentSettings is Nothing. MakeBMP renders an export copy of the chart at the chosen resolution
' and size to a temporary PNG. That PNG becomes OutputBitmap and OutputImage, which the preview,
' the clipboard and file output use; the temporary files are deleted when the form closes. Layouts
' are saved and loaded as chart template files. Clicks on the chart either select the ribbon tab
' for the clicked region or pick a series and restart its blink animation.
Imports Elribex.Foundation.Basics

Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Fixes the X axis to the range the chart picks by itself: automatic scaling is switched on,
    ''' the Max and Min the chart then reports are stored in the axis settings, and automatic
    ''' scaling is switched off again so the axis stays at those bounds. The settings are applied
    ''' only after this, so the stored values become the manual scale.
    ''' </summary>
    Private Sub ribbutAxisCalcScaling_Click(sender As Object, e As EventArgs) Handles ribbutAxisCalcScaling.Click
        Dim x As ChartAxisSettings = CurrentSettings.Axes.AxesSetting("X")

        chtChart.ChartArea.Axes("X").AutoMax = True
        chtChart.ChartArea.Axes("X").AutoMin = True

        x.Max = chtChart.ChartArea.Axes("X").Max
        x.Min = chtChart.ChartArea.Axes("X").Min

        chtChart.ChartArea.Axes("X").AutoMax = False
        chtChart.ChartArea.Axes("X").AutoMin = False

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same steps as the X axis handler, for the Y axis.
    ''' </summary>
    Private Sub ribbutAxisCalcScaling1_Click(sender As Object, e As EventArgs) Handles ribbutAxisCalcScaling1.Click
        Dim x As ChartAxisSettings = CurrentSettings.Axes.AxesSetting("Y")

        chtChart.ChartArea.Axes("Y").AutoMax = True
        chtChart.ChartArea.Axes("Y").AutoMin = True

        x.Max = chtChart.ChartArea.Axes("Y").Max
        x.Min = chtChart.ChartArea.Axes("Y").Min

        chtChart.ChartArea.Axes("Y").AutoMax = False
        chtChart.ChartArea.Axes("Y").AutoMin = False

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same steps as the X axis handler, for the axis selected by Y2.
    ''' </summary>
    Private Sub ribbutAxisCalcScaling2_Click(sender As Object, e As EventArgs) Handles ribbutAxisCalcScaling2.Click
        Dim x As ChartAxisSettings = CurrentSettings.Axes.AxesSetting(Y2)

        chtChart.ChartArea.Axes(Y2).AutoMax = True
        chtChart.ChartArea.Axes(Y2).AutoMin = True

        x.Max = chtChart.ChartArea.Axes(Y2).Max
        x.Min = chtChart.ChartArea.Axes(Y2).Min

        chtChart.ChartArea.Axes(Y2).AutoMax = False
        chtChart.ChartArea.Axes(Y2).AutoMin = False

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Shared by the boxed checkbox and the plot-area toggle. Both control values are read on every
    ''' call, so whichever control fired, both area values match the ribbon afterwards.
    ''' </summary>
    Private Sub ribchkAreaChanged(sender As Object, e As EventArgs) Handles ribchkAreaBoxed.CheckedChanged, ribtogAreaPlotAreaVisible.Click
        ' InternalCall is checked first so that controls set from code do not write back into the
        ' settings and start another apply.
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartAreaSettings = CurrentSettings.Area

        x.Boxed = ribchkAreaBoxed.Checked
        x.PlotAreaVisible = ribtogAreaPlotAreaVisible.Pressed

        x = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Unlike the sibling handlers, it does not test CurrentSettings for Nothing, so settings must
    ''' already be loaded when the checkbox changes.
    ''' </summary>
    Private Sub ribchkAreaApplyHatch_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkAreaApplyHatch.CheckedChanged
        If InternalCall Then Exit Sub

        CurrentSettings.Area.ApplyHatching = ribchkAreaApplyHatch.Checked

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' The editor is seeded with the current hatch style, and its FillMode is stored after
    ''' ShowDialog returns without checking the dialog result.
    ''' </summary>
    Private Sub ribbutAreaHatchEditor_Click(sender As Object, e As EventArgs) Handles ribbutAreaHatchEditor.Click
        Dim x As ChartAreaSettings
        Dim hs As System.Drawing.Drawing2D.HatchStyle
        Dim editor As Editors.HatchEditor

        x = CurrentSettings.Area

        hs = x.HatchStyle

        editor = New Editors.HatchEditor(hs)
        editor.ShowDialog()

        x.HatchStyle = editor.FillMode

        x = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Draws a small line swatch: a bitmap of ImageWidth by ImageHeight filled with AntiqueWhite,
    ''' with a horizontal line in Color across its vertical middle, dashed with Pattern only when
    ''' ApplyPattern is True. The caller owns the returned bitmap and must dispose it. Both sizes
    ''' must be positive for the Bitmap constructor to succeed.
    ''' </summary>
    Private Function GetStyleLineWidthAndPatternImage(Linewidth As Integer,
                                             Color As System.Drawing.Color,
                                             Pattern As C1.Win.C1Chart.LinePatternEnum,
                                             ImageWidth As Integer,
                                             ImageHeight As Integer,
                                             ApplyPattern As Boolean) As Bitmap

        Dim rect As Rectangle
        Dim newI As Bitmap
        Dim g As Graphics
        Dim p As Pen
        Dim b As System.Drawing.Drawing2D.HatchBrush = Nothing

        rect = New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
        newI = New Bitmap(ImageWidth, ImageHeight)
        g = Graphics.FromImage(newI)
        p = New Pen(Color)

        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        Using sb As New SolidBrush(System.Drawing.Color.AntiqueWhite)
            g.FillRectangle(sb, rect)
        End Using
        If ApplyPattern Then p.DashStyle = Pattern

        ' The line's y is (ImageHeight - 1) / 2, for example 7 for a 15-pixel-high image, and it
        ' runs from x 0 to ImageWidth - 1.
        g.DrawLine(p, 0, CSng((ImageHeight - 1) / 2), ImageWidth - 1, CSng((ImageHeight - 1) / 2))


        ' The Graphics and the pen are released here; the bitmap itself is returned undisposed.
        g.Dispose()
        p.Dispose()

        Return newI
    End Function

    ''' <summary>
    ''' Opens the colour editor on the area fore colour and stores the colour it holds once it
    ''' closes, without checking the dialog result. The editor is disposed right after its colour
    ''' has been read.
    ''' </summary>
    Private Sub ribbutAreaForeColorEditor_Click(sender As Object, e As EventArgs) Handles ribbutAreaForeColorEditor.Click
        Dim x As ChartAreaSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Area

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = x.Forecolor()
        editor.ShowDialog()

        x.Forecolor = editor.Color
        editor.Dispose()

        x = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same colour editor pattern as the fore colour handler, for Backcolor.
    ''' </summary>
    Private Sub ribbutAreaBackColorEditor_Click(sender As Object, e As EventArgs) Handles ribbutAreaBackColorEditor.Click
        Dim x As ChartAreaSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Area

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = x.Backcolor()
        editor.ShowDialog()

        x.Backcolor = editor.Color
        editor.Dispose()

        x = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same colour editor pattern, for Backcolor2.
    ''' </summary>
    Private Sub ribbutAreaBackColor2Editor_Click(sender As Object, e As EventArgs) Handles ribbutAreaBackColor2Editor.Click
        Dim x As ChartAreaSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Area

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = x.Backcolor2()
        editor.ShowDialog()

        x.Backcolor2 = editor.Color
        editor.Dispose()

        x = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribcmbAreaColorGeneration_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbAreaColorGeneration.SelectedIndexChanged
        If InternalCall Then Exit Sub

        Dim area As ChartAreaSettings = CurrentSettings.Area

        ' The list index is cast straight to ColorGeneration, so the list items must be in the
        ' same order as the enum values. With no selection, the index -1 is cast as it is.
        area.ColorGeneration = CType(ribcmbAreaColorGeneration.SelectedIndex, C1.Win.C1Chart.ColorGeneration)

        area = Nothing

        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Edits the X axis title font colour with the colour editor and writes the result back through
    ''' the axes settings; the two handlers below do the same for Y and Y2.
    ''' </summary>
    Private Sub ribcolAxis_Click(sender As Object, e As EventArgs) Handles ribcolAxis.Click
        Dim x As ChartAxesSettings
        Dim xa As ChartAxisSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Axes
        xa = x.AxesSetting("X")

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = xa.TitelFontcolor
        editor.ShowDialog()

        x.AxesSetting("X").TitelFontcolor = editor.Color
        editor.Dispose()

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribcolAxis1_Click(sender As Object, e As EventArgs) Handles ribcolAxis1.Click
        Dim x As ChartAxesSettings
        Dim xa As ChartAxisSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Axes
        xa = x.AxesSetting("Y")

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = xa.TitelFontcolor
        editor.ShowDialog()

        x.AxesSetting("Y").TitelFontcolor = editor.Color
        editor.Dispose()

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribcolAxis2_Click(sender As Object, e As EventArgs) Handles ribcolAxis2.Click
        Dim x As ChartAxesSettings
        Dim xa As ChartAxisSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Axes
        xa = x.AxesSetting(Y2)

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = xa.TitelFontcolor
        editor.ShowDialog()

        x.AxesSetting(Y2).TitelFontcolor = editor.Color
        editor.Dispose()

        x = Nothing

        AxesChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' One handler for the footer font, colour, size, text and visibility controls. It copies all
    ''' five values on each run, so afterwards the footer settings match the whole ribbon state, not
    ''' only the control that fired.
    ''' </summary>
    Private Sub ribFooterChanged(sender As Object, e As EventArgs) Handles ribfonFooter.TextChanged, ribcolFooter.SelectedColorChanged, ribnumFooterFontSize.ValueChanged, ribtxtFooter.TextChanged, ribtogFooterVisible.Click
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartDiagramSettings = CurrentSettings.Diagram

        x.FooterVisible = ribtogFooterVisible.Pressed
        x.FooterText = ribtxtFooter.Text
        x.FooterStyle.Fontcolor = ribcolFooter.Color
        x.FooterStyle.Fontname = ribfonFooter.Text
        x.FooterStyle.Fontsize = ribnumFooterFontSize.Value

        x = Nothing

        DiagramChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same as the footer handler, for the five header controls.
    ''' </summary>
    Private Sub ribHeaderChanged(sender As Object, e As EventArgs) Handles ribfonHeader.TextChanged, ribcolHeader.SelectedColorChanged, ribnumHeaderFontSize.ValueChanged, ribtxtHeader.TextChanged, ribtogHeaderVisible.Click
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartDiagramSettings = CurrentSettings.Diagram

        x.HeaderVisible = ribtogHeaderVisible.Pressed
        x.HeaderText = ribtxtHeader.Text
        x.HeaderStyle.Fontcolor = ribcolHeader.Color
        x.HeaderStyle.Fontname = ribfonHeader.Text
        x.HeaderStyle.Fontsize = ribnumHeaderFontSize.Value

        x = Nothing

        DiagramChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Builds the export image. The displayed chart is copied into a new C1Chart, sized from the
    ''' output settings, given fonts scaled for the target resolution, stripped of margins and saved
    ''' as PNG to a temporary file. The file is then read back, trimmed by one pixel at the top and
    ''' left, stamped with the resolution and kept as OutputBitmap.
    ''' </summary>
    Private Sub MakeBMP()
        Dim ChartAreaSetting = CurrentSettings.Area
        Dim ChartDiagramSetting = CurrentSettings.Diagram
        Dim ChartOutputSetting = CurrentSettings.Output


        Dim aChart As New C1.Win.C1Chart.C1Chart
        ' All export changes below are made on aChart, leaving chtChart as the user sees it.
        ChartTools.DeepCopyOfChart(chtChart, aChart)

        Dim Resolution = EnumWrapper.GetIntegerNumberInName(GetType(ChartOutputResolution), ChartOutputSetting.DPI)
        Dim ChartWidth = EnumWrapper.GetIntegerNumberInName(GetType(ChartOutputWidth), ChartOutputSetting.ChartWidth)
        Dim height As Integer
        Dim width As Integer = aChart.Size.Width + 1
        Dim BitmapSize As Size
        Dim screen As System.Windows.Forms.Screen



        ' Without a chosen width and paper format, the image is one pixel larger than the
        ' on-screen chart in each direction; that extra pixel is trimmed again after saving.
        width = aChart.Size.Width + 1
        height = aChart.Size.Height + 1

        ' A PaperFormat of 0 counts as not set, and then the on-screen size is kept.
        If ChartWidth > 0 AndAlso Not ChartOutputSetting.PaperFormat = 0 Then

            width = ChartWidth * Resolution / OneInch
            ' Height follows from width by the paper ratio. For a width of 1000, landscape gives
            ' 1000 / 1.414, rounded to 707; portrait gives 1414 and square gives 1000. Any other
            ' format keeps the on-screen height plus one.
            Select Case ChartOutputSetting.PaperFormat

                Case ChartOutputRatio.LandScape
                    height = width / Math.Sqrt(2)

                Case ChartOutputRatio.Portrait
                    height = width * Math.Sqrt(2)

                Case ChartOutputRatio.Square
                    height = width

            End Select

        End If

        BitmapSize = New Size(width, height)

        ' The screen that holds the copied chart; its pixel width scales the fonts below.
        screen = System.Windows.Forms.Screen.FromControl(aChart)

        Dim lWidth = screen.Bounds.Width
        Dim lHeight = screen.Bounds.Height



        ' The font scale grows with Resolution and shrinks with screen width. Resolution 300 on a
        ' 1920-pixel-wide screen gives 300 / 200 * 2 * 1920 / 1920 = 3; on a 3840-pixel screen it
        ' gives 1.5.
        Dim fx As Single = CSng(Resolution / 200) * 2 * 1920 / lWidth
        ' Each size converts the stored font size with OneInch / 72 * 10 and multiplies it by fx.
        ' The fonts are created in millimetres, so text grows with the export resolution.
        Dim sizex As Single = CSng(CurrentSettings.Axes.AxesSetting("X").TitelFontsize * OneInch / 72 * 10) * fx
        Dim sizey As Single = CSng(CurrentSettings.Axes.AxesSetting("Y").TitelFontsize * OneInch / 72 * 10) * fx
        Dim sizey2 As Single = CSng(CurrentSettings.Axes.AxesSetting(Y2).TitelFontsize * OneInch / 72 * 10) * fx
        Dim sizeFooter As Single = CSng(CurrentSettings.Diagram.FooterStyle.Fontsize * OneInch / 72 * 10) * fx
        Dim sizeHeader As Single = CSng(CurrentSettings.Diagram.HeaderStyle.Fontsize * OneInch / 72 * 10) * fx
        Dim sizeLegend As Single = CSng(CurrentSettings.Area.LegendStyle.Fontsize * OneInch / 72 * 10) * fx

        aChart.ChartArea.AxisX.Font = New Font(CurrentSettings.Axes.AxesSetting("X").TitelFontname, sizex, FontStyle.Regular, GraphicsUnit.Millimeter)
        aChart.ChartArea.AxisY.Font = New Font(CurrentSettings.Axes.AxesSetting("Y").TitelFontname, sizey, FontStyle.Regular, GraphicsUnit.Millimeter)
        aChart.ChartArea.AxisY2.Font = New Font(CurrentSettings.Axes.AxesSetting(Y2).TitelFontname, sizey2, FontStyle.Regular, GraphicsUnit.Millimeter)

        aChart.Header.Style.Font = New Font(CurrentSettings.Diagram.HeaderStyle.Fontname, sizeHeader, FontStyle.Regular, GraphicsUnit.Millimeter)
        aChart.Footer.Style.Font = New Font(CurrentSettings.Diagram.FooterStyle.Fontname, sizeFooter, FontStyle.Regular, GraphicsUnit.Millimeter)
        aChart.Legend.Style.Font = New Font(CurrentSettings.Area.LegendStyle.Fontname, sizeLegend, FontStyle.Regular, GraphicsUnit.Millimeter)

        With aChart
            ' The border is removed only when the diagram settings hide it; otherwise the copied
            ' border stays.
            If Not ChartDiagramSetting.BorderVisible Then .BorderStyle = BorderStyle.None

            .UseAntiAliasedGraphics = True
            .UseAntiAliasedText = True

            ' Zero margins and padding remove empty space around the chart in the saved image.
            .Margin = New Padding(0)
            .Padding = New Padding(0)

            With .Legend.Style
                .Border.BorderStyle = CType(1, C1.Win.C1Chart.BorderStyleEnum)
            End With

            With .ChartArea
                .Margins.SetMargins(0, 0, 0, 0)

                With .PlotArea
                    .Opaque = False
                    .UseAntiAlias = True
                End With

                ' Automatic scaling is off on all three axes, so the fixed bounds copied from the
                ' displayed chart are used at the export size.
                With .AxisX
                    .AutoMax = False
                    .AutoMin = False
                    .NoAnnoOverlap = True
                    .OnTop = False

                End With

                With .AxisY
                    .AutoMax = False
                    .AutoMin = False
                    .OnTop = False
                    .NoAnnoOverlap = True
                End With

                With .AxisY2
                    .AutoMax = False
                    .AutoMin = False
                    .NoAnnoOverlap = True
                End With
            End With
        End With


        Dim format As System.Drawing.Imaging.ImageFormat = System.Drawing.Imaging.ImageFormat.Png
        ' GetTempFileName creates an empty file and returns its full path, so Combine returns that
        ' path unchanged; the PNG is then written over it.
        Dim filename As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetTempFileName)

        ' Registered so the Closing handler deletes the file later.
        TempOutputFilenames.Add(filename)

        ' SaveImage renders aChart at BitmapSize, not at its on-screen size.
        aChart.SaveImage(filename, format, BitmapSize)

        ' Image.FromFile keeps the file open while the image lives, so the loaded image is
        ' disposed once it has been drawn.
        OutputImage = Image.FromFile(filename)
        ' The bitmap is one pixel smaller each way and the image is drawn at (-1, -1), so the top
        ' row and left column are dropped; a 1001 by 708 PNG becomes 1000 by 707.
        OutputBitmap = New Bitmap(OutputImage.Width - 1, OutputImage.Height - 1)
        Dim g = Graphics.FromImage(OutputBitmap)

        g.DrawImageUnscaled(OutputImage, -1, -1)
        g.Dispose()
        OutputImage.Dispose()
        ' SetResolution only stores the DPI in the bitmap; its pixel size stays the same.
        OutputBitmap.SetResolution(Resolution, Resolution)

        ' From here OutputImage and OutputBitmap refer to the same bitmap, which the preview,
        ' clipboard and file output use.
        OutputImage = OutputBitmap
    End Sub

    ''' <summary>
    ''' Shows the export image on the preview button when one exists; otherwise the button keeps its
    ''' previous image.
    ''' </summary>
    Private Sub PreviewImage()
        If OutputImage IsNot Nothing Then butPreview.Image = OutputImage
    End Sub


    ''' <summary>
    ''' The three resolution toggles are tested in order, so if more than one reads as pressed the
    ''' last one tested (600 dpi) wins. If none is pressed, DPI keeps its value.
    ''' </summary>
    Private Sub ribtogResolution(sender As Object, e As EventArgs) Handles ribtog300dpi.PressedButtonChanged
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartOutputSettings = CurrentSettings.Output

        If ribtog300dpi.Pressed() Then x.DPI = ChartOutputResolution._300_dpi
        If ribtog96dpi.Pressed() Then x.DPI = ChartOutputResolution._96_dpi
        If ribtog600dpi.Pressed() Then x.DPI = ChartOutputResolution._600_dpi

        x = Nothing
        OutputChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' The width toggles follow the same rule: the last pressed one tested wins, and with none
    ''' pressed the width is unchanged.
    ''' </summary>
    Private Sub ribtogOutputSize(sender As Object, e As EventArgs) Handles ribtogOutputSize24.PressedButtonChanged
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartOutputSettings = CurrentSettings.Output

        If ribtogOutputSize16.Pressed() Then x.ChartWidth = ChartOutputWidth._16_cm
        If ribtogOutputSize8.Pressed() Then x.ChartWidth = ChartOutputWidth._8_cm
        If ribtogOutputSize24.Pressed() Then x.ChartWidth = ChartOutputWidth._22_cm

        x = Nothing
        OutputChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' The same last-wins rule applies to the paper format toggles.
    ''' </summary>
    Private Sub ribtogOutputFormatPortrait_PressedButtonChanged(sender As Object, e As EventArgs) Handles ribtogOutputFormatPortrait.PressedButtonChanged
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartOutputSettings = CurrentSettings.Output

        If ribtogOutputFormatPortrait.Pressed() Then x.PaperFormat = ChartOutputRatio.Portrait
        If ribtogOutputFormatLandscape.Pressed() Then x.PaperFormat = ChartOutputRatio.LandScape
        If ribtogOutputFormatSquare.Pressed() Then x.PaperFormat = ChartOutputRatio.Square

        x = Nothing
        OutputChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribgrpFile_DialogLauncherClick(sender As Object, e As EventArgs) Handles ribgrpFile.DialogLauncherClick
        ' After the filename dialog closes, output is marked changed and settings are reapplied,
        ' whatever the dialog result.
        FilenameGenerationDialog.ShowDialog()
        OutputChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribchkFilenameSelection_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkFilenameSelection.CheckedChanged

        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartOutputSettings = CurrentSettings.Output

        x.FilenameAutomatic = ribchkFilenameSelection.Checked

        ' Turning automatic naming on copies the generated name from FilenameGenerationDialog;
        ' turning it off keeps the current Filename.
        If x.FilenameAutomatic = True Then
            x.Filename = FilenameGenerationDialog.FullName
        End If

        x = Nothing
        OutputChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Deletes each temporary PNG that MakeBMP recorded. A failed delete, for example of a file
    ''' still in use or already gone, is swallowed so it stops neither the loop nor the close.
    ''' </summary>
    Private Sub ChartDialog_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        For Each f In TempOutputFilenames
            Try
                System.IO.File.Delete(f)
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Writes OutputBitmap as PNG to the output file name, asking first when that file already
    ''' exists.
    ''' </summary>
    Private Sub FileOutput(sender As Object, e As EventArgs) Handles ribbutOutputToFile.Click


        ' The name is kept so the No branch can tell whether SelectFileName changed it; cancelling
        ' the save dialog leaves the name as it was.
        Dim filename As String = CurrentSettings.Output.Filename
        Dim answer As Microsoft.VisualBasic.MsgBoxResult

        ' Cancel aborts without writing. Yes overwrites the file. No lets a new name be chosen and
        ' saves only if a different name was chosen.
        If System.IO.File.Exists(filename) Then
            ' The German prompt asks whether the existing file should be replaced; its Yes, No and
            ' Cancel results select the cases below.
            answer = MSGBox("Die Datei existiert bereits." & vbNewLine & vbNewLine & "Möchten Sie die Datei ersetzen?",
                            MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel,
                            "Nachfrage", "", "")

            Select Case answer
                Case MsgBoxResult.Cancel
                    Exit Sub

                Case MsgBoxResult.Yes
                    OutputBitmap.Save(CurrentSettings.Output.Filename, System.Drawing.Imaging.ImageFormat.Png)

                Case MsgBoxResult.No
                    SelectFileName()
                    If CurrentSettings.Output.Filename <> filename Then OutputBitmap.Save(CurrentSettings.Output.Filename, System.Drawing.Imaging.ImageFormat.Png)
            End Select


        Else
            OutputBitmap.Save(CurrentSettings.Output.Filename, System.Drawing.Imaging.ImageFormat.Png)
        End If
    End Sub

    ''' <summary>
    ''' Clipboard.SetImage throws for Nothing, so an export image must exist before this runs.
    ''' </summary>
    Private Sub ClipboardOutput(sender As Object, e As EventArgs) Handles ribbutOutputToClipboard.Click
        Clipboard.Clear()
        Clipboard.SetImage(OutputImage)
    End Sub

    Private Sub ribbutOutputSelectFilename_Click(sender As Object, e As EventArgs) Handles ribbutOutputSelectFilename.Click
        SelectFileName()
    End Sub

    ''' <summary>
    ''' Lets the user pick the PNG target file. Only OK stores the name, marks output changed and
    ''' reapplies settings; any other result returns with nothing changed.
    ''' </summary>
    Private Sub SelectFileName()

        Dim fd As New System.Windows.Forms.SaveFileDialog
        Dim extension As String = ".png"

        With fd
            ' A new or an existing file can be picked. An existing file is replaced by the PNG.
            .CheckFileExists = False
            .CheckPathExists = True
            .DefaultExt = extension
            ' The filter has the "description|pattern" form and offers one entry, which
            ' FilterIndex 1 selects.
            .Filter = "Graphik Datei" & " (*" & extension & ")|*" & extension
            .FilterIndex = 1
            .AddExtension = True

            Select Case .ShowDialog
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.OK

                    CurrentSettings.Output.Filename = .FileName
                    OutputChanged = True
                    ApplySettingsToChart(CurrentSettings)

            End Select
        End With

    End Sub

    ''' <summary>
    ''' Shared legend handler; all legend values are read again from the ribbon on each call.
    ''' </summary>
    Private Sub ribLegendChanged(sender As Object, e As EventArgs) Handles ribfonLegend.ChangeCommitted, ribcolLegend.SelectedColorChanged, ribnumLegendFontSize.ValueChanged,
                                                ribtogLegendVisible.PressedChanged, ribtogLegendLeft.PressedButtonChanged, ribtogLegendReversed.PressedChanged
        If InternalCall Then Exit Sub
        If CurrentSettings Is Nothing Then Exit Sub

        Dim x As ChartAreaSettings = CurrentSettings.Area

        ' The four position toggles are tested in order, so if several read as pressed the later
        ' one wins, with East tested last. If none is pressed, the compass is unchanged.
        If ribtogLegendTop.Pressed Then x.LegendCompass = C1.Win.C1Chart.CompassEnum.North
        If ribtogLegendBottom.Pressed Then x.LegendCompass = C1.Win.C1Chart.CompassEnum.South
        If ribtogLegendLeft.Pressed Then x.LegendCompass = C1.Win.C1Chart.CompassEnum.West
        If ribtogLegendRight.Pressed Then x.LegendCompass = C1.Win.C1Chart.CompassEnum.East

        x.LegendReversed = ribtogLegendReversed.Pressed
        x.LegendStyle.Fontcolor = ribcolLegend.Color
        x.LegendStyle.Fontname = ribfonLegend.Text
        x.LegendStyle.Fontsize = ribnumLegendFontSize.Value
        x.LegendVisible = ribtogLegendVisible.Pressed

        x = Nothing
        AreaChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Returns to the settings held in OrigSettings and marks the whole chart changed rather than
    ''' one part.
    ''' </summary>
    Private Sub LayoutReset(sender As Object, e As EventArgs) Handles ribbutLayoutReset.Click
        CurrentSettings = OrigSettings
        ChartChanged = True
        ApplySettingsToChart(CurrentSettings)

    End Sub

    ''' <summary>
    ''' Preset buttons: a ChartSettings preset is applied to CurrentSettings, then the whole chart
    ''' is marked changed and the settings are applied; the three handlers below follow the same
    ''' steps.
    ''' </summary>
    Private Sub ribbutLayoutWordStandard_Click(sender As Object, e As EventArgs) Handles ribbutLayoutWordStandard.Click
        ChartSettings.ApplyElribexWordSettings(CurrentSettings)
        ChartChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribbutLayoutWordColumn8_Click(sender As Object, e As EventArgs) Handles ribbutLayoutWordColumn8.Click
        ChartSettings.ApplyColumn8WordSettings(CurrentSettings)
        ChartChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribbutLayoutPPStandard_Click(sender As Object, e As EventArgs) Handles ribbutLayoutPowerPointStandard.Click
        ChartSettings.ApplyElribexPowerPointSettings(CurrentSettings)
        ChartChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    Private Sub ribbutLayoutPPCCStandard_Click(sender As Object, e As EventArgs) Handles ribbutLayoutPowerPointElribex.Click
        ChartSettings.ApplyElribexPowerPointSettings(CurrentSettings)
        ChartChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same colour editor pattern, for the diagram back colour.
    ''' </summary>
    Private Sub DiagramBackcolorChanged(sender As Object, e As EventArgs) Handles ribbutDiagramColorSelect.Click
        Dim x As ChartDiagramSettings
        Dim editor As Editors.KnownColorEditor

        x = CurrentSettings.Diagram

        editor = New Editors.KnownColorEditor(Nothing, "", False)
        editor.Color = x.BackColor
        editor.ShowDialog()

        x.BackColor = editor.Color
        editor.Dispose()

        x = Nothing

        DiagramChanged = True

        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Saves the displayed chart's layout as a template file. The dialog opens on the last layout
    ''' file if it still exists, and on OK that path is remembered in the output settings before the
    ''' file is written.
    ''' </summary>
    Private Sub SaveLayout()
        Dim fd As New System.Windows.Forms.SaveFileDialog
        Dim extension As String = ".chartlayout"

        With fd
            .CheckPathExists = True
            .DefaultExt = extension
            .Filter = "Graphik Layout" & " (*" & extension & ")|*" & extension
            .FilterIndex = 1
            .AddExtension = True

            ' A path that no longer exists is not offered, so the dialog then starts with an empty
            ' name.
            If System.IO.File.Exists(CurrentSettings.Output.LastLayoutFile) Then .FileName = CurrentSettings.Output.LastLayoutFile

            Select Case .ShowDialog
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.OK

                    OutputChanged = True
                    CurrentSettings.Output.LastLayoutFile = .FileName
                    ' The template is taken from chtChart, not built from CurrentSettings.
                    chtChart.SaveChartTemplateToFile(.FileName)
                    ApplySettingsToChart(CurrentSettings)


            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reads a layout back: the template is loaded into a fresh chart, settings are rebuilt from it
    ''' with ReadSettingsFromChart, and these replace CurrentSettings.
    ''' </summary>
    Private Sub LoadLayout()
        Dim fd As New System.Windows.Forms.OpenFileDialog
        Dim extension As String = ".chartlayout"

        With fd
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = extension
            .Filter = "Graphik Layout" & " (*" & extension & ")|*" & extension
            .FilterIndex = 1
            .AddExtension = True

            If System.IO.File.Exists(CurrentSettings.Output.LastLayoutFile) Then .FileName = CurrentSettings.Output.LastLayoutFile

            Select Case .ShowDialog
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.OK

                    OutputChanged = True
                    ' The path is stored before the read is attempted, so it stays in the current
                    ' settings even when loading fails.
                    CurrentSettings.Output.LastLayoutFile = .FileName
                    ' Loading into a new chart leaves chtChart untouched if the file cannot be
                    ' read.
                    Dim NewChart = New C1.Win.C1Chart.C1Chart

                    ' If the template cannot be read, a message is shown and the current settings
                    ' are kept.
                    Try
                        NewChart.LoadChartTemplateFromFile(.FileName)
                    Catch
                        MSGBox("Die Layout-Datei konnte nicht gelesen werden.", MsgBoxStyle.Exclamation, "Hinweis", "", "")
                        Exit Sub
                    End Try

                    CurrentSettings = ReadSettingsFromChart(NewChart)
                    ChartChanged = True
                    ApplySettingsToChart(CurrentSettings)


            End Select
        End With
    End Sub

    Private Sub ribbutLayoutSaveFile_Click(sender As Object, e As EventArgs) Handles ribbutLayoutSaveFile.Click
        SaveLayout()
    End Sub

    Private Sub ribbutLayoutLoad_Click(sender As Object, e As EventArgs) Handles ribbutLayoutLoad.Click
        LoadLayout()
    End Sub


    ''' <summary>
    ''' Clears the drag offset and shows the preview image again.
    ''' </summary>
    Private Sub PreviewReset(sender As Object, e As EventArgs)
        PreviewShiftX = 0
        PreviewShiftY = 0

        PreviewImage()
    End Sub

    Private Sub PreviewMouseUp(sender As Object, e As MouseEventArgs)
        PreviewDragging = False
    End Sub
    ''' <summary>
    ''' While a left-button drag runs, the offset is the pointer position minus the press point:
    ''' pressed at (10, 20) and moved to (35, 5), it gives a shift of (25, -15). Moves with any
    ''' other button do nothing.
    ''' </summary>
    Private Sub PreviewMouseMove(sender As Object, e As MouseEventArgs)
        Select Case e.Button
            Case MouseButtons.Left
                If PreviewDragging Then
                    PreviewShiftX = e.X - PreviewShiftStartX
                    PreviewShiftY = e.Y - PreviewShiftStartY

                    PreviewImage()
                End If

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' A left press starts a drag and records its start point only if no drag is running; a press
    ''' with any other button ends the drag.
    ''' </summary>
    Private Sub PreviewMouseDown(sender As Object, e As MouseEventArgs)
        Select Case e.Button

            Case MouseButtons.Left

                If Not PreviewDragging Then
                    PreviewDragging = True
                    PreviewShiftStartX = e.X
                    PreviewShiftStartY = e.Y
                End If

            Case Else
                PreviewDragging = False

        End Select


    End Sub

    ''' <summary>
    ''' Hides the form instead of closing it, so its state stays for the next show. Hiding does not
    ''' raise Closing, so the temporary files are not deleted here.
    ''' </summary>
    Private Sub CloseForm(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Maps the clicked chart region to the ribbon tab that edits it: header and footer go to the
    ''' diagram tab, the legend to the area tab. A click in the plot area selects a series instead.
    ''' </summary>
    Private Sub chtChart_MouseClick(sender As Object, e As MouseEventArgs) Handles chtChart.MouseClick

        Select Case chtChart.ChartRegionFromCoord(e.X, e.Y)
            Case C1.Win.C1Chart.ChartRegionEnum.AxisX
                Ribbon.SelectedTab = ribtabAxis
            Case C1.Win.C1Chart.ChartRegionEnum.AxisY
                Ribbon.SelectedTab = ribtabAxis1
            Case C1.Win.C1Chart.ChartRegionEnum.AxisY2
                Ribbon.SelectedTab = ribtabAxis2
            Case C1.Win.C1Chart.ChartRegionEnum.Header, C1.Win.C1Chart.ChartRegionEnum.Footer
                Ribbon.SelectedTab = ribtabDiagram
            Case C1.Win.C1Chart.ChartRegionEnum.Legend
                Ribbon.SelectedTab = ribtabChartArea
            Case C1.Win.C1Chart.ChartRegionEnum.PlotArea

                Dim element As C1.Win.C1Chart.PlotElementEnum = CType(1, C1.Win.C1Chart.PlotElementEnum)
                Dim serie0 As Integer = 0
                Dim pti0 As Integer = 0
                Dim serie1 As Integer = 0
                Dim pti1 As Integer = 0

                ' Both chart groups are queried at the click point, and their last out values
                ' decide the group. Group 0 is taken only when its value is smaller; ties go to
                ' group 1.
                chtChart.ChartGroups(0).CoordToSeriesIndex(e.X, e.Y, element, serie0, pti0)
                chtChart.ChartGroups(1).CoordToSeriesIndex(e.X, e.Y, element, serie1, pti1)

                If pti0 < pti1 Then
                    CurrentSeriesIndex = serie0
                    CurrentChartGroup = 0
                    CurrentSeriesSettingsIndex = serie0
                Else
                    CurrentSeriesIndex = serie1
                    CurrentChartGroup = 1
                    ' Group 1 series are stored as negative settings indices so they cannot
                    ' collide with group 0: series 0 becomes -1 and series 2 becomes -3.
                    CurrentSeriesSettingsIndex = -1 - serie1
                End If


                ' Stopping first reapplies the settings if a blink was running, then the animation
                ' starts again for the new series.
                StopCurrentSeriesAnimation()
                StartCurrentSeriesAnimation()

                RefreshControls()
        End Select
    End Sub

    Private Sub chtChart_MouseEnter(sender As Object, e As EventArgs) Handles chtChart.MouseEnter
        StartCurrentSeriesAnimation()
    End Sub
    ''' <summary>
    ''' Starts the series blink timer at 250 ms only while the series tab is selected, the timer is
    ''' not already running and CurrentSeriesAnimate is True. SeriesChanged is set before the timer
    ''' starts.
    ''' </summary>
    Private Sub StartCurrentSeriesAnimation()
        If Ribbon.SelectedTab IsNot ribtabSeries Then Exit Sub
        If timSeriesShow.Enabled = True Then Exit Sub

        If CurrentSeriesAnimate = True Then
            SeriesChanged = True
            timSeriesShow.Interval = 250
            timSeriesShow.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turns the timer off and reapplies CurrentSettings so the chart is rebuilt from the settings;
    ''' does nothing when the timer is already off.
    ''' </summary>
    Private Sub StopCurrentSeriesAnimation()
        If timSeriesShow.Enabled Then
            timSeriesShow.Enabled = False
            ApplySettingsToChart(CurrentSettings)
        End If
    End Sub

End Class
