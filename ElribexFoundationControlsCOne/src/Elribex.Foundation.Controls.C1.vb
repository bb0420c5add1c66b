' Holds the values for styling and exporting a chart. A root ChartSettings object owns axis, area,
' diagram, output and per-series settings objects, and its constructor creates all of them. Three
' shared preset methods take an existing ChartSettings and overwrite selected fonts, colours, tick
' modes, backgrounds and output values in place, for PowerPoint, for Word and for an 8 cm Word
' column. Values a preset does not name keep whatever they held before. The presets look up axes
' by the keys "X", "Y" and "Y2", which ChartAxesSettings adds when it is constructed.
Imports C1.Win.C1Chart
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics

#Region "Chart Settings (classes)"
Public Class ChartSettings

    ''' <summary>
    ''' Einstellungen für X/Y Achsen (Titel, Ticks, etc.pp)
    ''' </summary>
    Public Property Axes As ChartAxesSettings = Nothing

    ''' <summary>
    ''' Einstellung für die eigentliche Fläche
    ''' </summary>
    Public Property Area As ChartAreaSettings = Nothing

    ''' <summary>
    ''' Einstellungen für Überschrift, Unterschrift, etc.pp
    ''' </summary>
    Public Property Diagram As ChartDiagramSettings = Nothing
    ''' <summary>
    ''' Beim Rendern zu beachten (Ausgabe-Auflösung etc.pp)
    ''' </summary>
    Public Property Output As ChartOutputSettings = Nothing

    ''' <summary>
    ''' Series settings are keyed by an integer. The dictionary starts empty, and none of the
    ''' presets touch it, so series styling stays as callers set it.
    ''' </summary>
    Public Property Series As Dictionary(Of Integer, SeriesSettings)


    ''' <summary>
    ''' Replaces the Nothing initializers with fresh objects. The preset methods dereference Axes,
    ''' Area, Diagram and Output without checks, so they throw NullReferenceException if a caller
    ''' sets one of these to Nothing.
    ''' </summary>
    Sub New()
        Axes = New ChartAxesSettings
        Area = New ChartAreaSettings
        Diagram = New ChartDiagramSettings
        Output = New ChartOutputSettings
        Series = New Dictionary(Of Integer, SeriesSettings)
    End Sub

    ''' <summary>
    ''' angepasst für PowerPoint (300dpi, Elribex Vorlage)
    ''' </summary>
    ''' <param name="Settings"></param>
    Public Shared Sub ApplyElribexPowerPointSettings(ByVal Settings As ChartSettings)

        ' The key must match one added in ChartAxesSettings exactly. Dictionary lookup is
        ' case-sensitive by default, so "x" or a missing key throws KeyNotFoundException. Only
        ' MinorTicks is set in this preset, so MajorTicks keeps its previous value, unlike in the
        ' Word presets.
        With Settings.Axes.AxesSetting("X")
            .TitelFontcolor = Company.Colors.DarkBlue
            .TitelFontname = "Arial"
            .TitelFontsize = 14
            .MinorTicks = ChartAxisTicks.innen
            .MajorGridcolor = Company.Colors.DarkBlue
            .MinorGridcolor = Company.Colors.DarkBlue
        End With

        With Settings.Axes.AxesSetting("Y")
            .TitelFontcolor = Company.Colors.DarkBlue
            .TitelFontname = "Arial"
            .TitelFontsize = 14
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = Company.Colors.DarkBlue
            .MinorGridcolor = Company.Colors.DarkBlue
        End With

        With Settings.Axes.AxesSetting("Y2")
            .TitelFontcolor = Company.Colors.DarkBlue
            .TitelFontname = "Arial"
            .TitelFontsize = 14
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = Company.Colors.DarkBlue
            .MinorGridcolor = Company.Colors.DarkBlue
        End With

        With Settings.Area
            .Forecolor = Company.Colors.DarkBlue
            ' Both back colours become transparent here. The Word presets set only Backcolor, so
            ' there Backcolor2 keeps whatever an earlier preset or caller left.
            .Backcolor = System.Drawing.Color.Transparent
            .Backcolor2 = System.Drawing.Color.Transparent

            With .LegendStyle
                .Fontcolor = Company.Colors.DarkBlue
                .Fontname = "Arial"
                .Fontsize = 14
            End With
        End With

        With Settings.Diagram
            With .HeaderStyle
                .Fontcolor = Company.Colors.DarkBlue
                .Fontname = "Arial"
                .Fontsize = 14
            End With

            ' Only this preset gives the diagram a white background; the Word presets make it
            ' transparent.
            .BackColor = System.Drawing.Color.White
            With .FooterStyle
                .Fontcolor = Company.Colors.DarkBlue
                .Fontname = "Arial"
                ' A footer already below 8 pt stays small at 7 pt, and any other size becomes 14
                ' pt. For example, the ChartStyle default of 24 becomes 14, 6 becomes 7, and 7.5
                ' also becomes 7.
                If .Fontsize < 8 Then
                    .Fontsize = 7
                Else
                    .Fontsize = 14
                End If
            End With
            ' Turns off the border, which ChartDiagramSettings shows by default.
            .BorderVisible = False
        End With

        ' These equal the ChartOutputSettings defaults, so on a new object this block changes
        ' nothing. It matters when the object was shaped by another preset, for example to restore
        ' 300 dpi after a Word preset set 600.
        With Settings.Output
            .DPI = ChartOutputResolution._300_dpi
            .PaperFormat = ChartOutputRatio.LandScape
            .ChartWidth = ChartOutputWidth._16_cm
        End With
    End Sub

    ''' <summary>
    ''' angepasst für Word (600dpi, ungenutzte Achsen nicht anzeigen)
    ''' </summary>
    ''' <param name="Settings"></param>
    Public Shared Sub ApplyElribexWordSettings(ByVal Settings As ChartSettings)

        ' The Word preset uses black and 10 pt throughout and also sets MajorTicks on every axis,
        ' so applying it after the PowerPoint preset replaces every value the PowerPoint preset
        ' set on the axes.
        With Settings.Axes.AxesSetting("X")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = "Arial"
            .TitelFontsize = 10
            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Axes.AxesSetting("Y")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = "Arial"
            .TitelFontsize = 10

            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Axes.AxesSetting("Y2")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = "Arial"
            .TitelFontsize = 10

            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Area
            .Forecolor = System.Drawing.Color.Black
            .Backcolor = System.Drawing.Color.Transparent

            With .LegendStyle
                .Fontcolor = System.Drawing.Color.Black
                .Fontname = "Arial"
                .Fontsize = 10
            End With
        End With

        With Settings.Diagram
            With .HeaderStyle
                .Fontcolor = System.Drawing.Color.Black
                .Fontname = "Arial"
                .Fontsize = 10
            End With

            .BackColor = System.Drawing.Color.Transparent
            With .FooterStyle
                .Fontcolor = System.Drawing.Color.Black
                .Fontname = "Arial"
                ' The footer gets 14 pt unconditionally here, while every other text element in
                ' this preset uses 10 pt.
                .Fontsize = 14
            End With
            .BorderVisible = False
        End With

        With Settings.Output
            .DPI = ChartOutputResolution._600_dpi
            .PaperFormat = ChartOutputRatio.LandScape
            .ChartWidth = ChartOutputWidth._16_cm
        End With
    End Sub

    ''' <summary>
    ''' angepasst für 8cm Word Seite
    ''' </summary>
    ''' <param name="Settings"></param>
    Public Shared Sub ApplyColumn8WordSettings(ByVal Settings As ChartSettings)
        ' Shared locals, so a single edit changes the font and size of every axis title, the
        ' legend, and (above the threshold) the header and footer.
        Dim FontSize As Single = 10
        Dim Fontname As String = "Calibri"
        With Settings.Axes.AxesSetting("X")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = Fontname
            .TitelFontsize = FontSize
            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Axes.AxesSetting("Y")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = Fontname
            .TitelFontsize = FontSize

            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Axes.AxesSetting("Y2")
            .TitelFontcolor = System.Drawing.Color.Black
            .TitelFontname = Fontname
            .TitelFontsize = FontSize

            .MajorTicks = ChartAxisTicks.innen
            .MinorTicks = ChartAxisTicks.innen

            .MajorGridcolor = System.Drawing.Color.Black
            .MinorGridcolor = System.Drawing.Color.Black
        End With

        With Settings.Area
            .Forecolor = System.Drawing.Color.Black
            .Backcolor = System.Drawing.Color.Transparent

            With .LegendStyle
                .Fontcolor = System.Drawing.Color.Black
                .Fontname = Fontname
                .Fontsize = FontSize
            End With
        End With

        With Settings.Diagram
            With .HeaderStyle
                .Fontcolor = System.Drawing.Color.Black
                ' Header sizes below 7 pt drop to 6 pt, and all others take the shared 10 pt. For
                ' example, 24 becomes 10, 6.5 becomes 6, and exactly 7 becomes 10.
                If .Fontsize < 7 Then
                    .Fontsize = 6
                Else
                    .Fontsize = FontSize
                End If
                .Fontname = Fontname
            End With

            .BackColor = System.Drawing.Color.Transparent
            With .FooterStyle
                .Fontcolor = System.Drawing.Color.Black
                ' The footer follows the same 7 pt threshold as the header.
                If .Fontsize < 7 Then
                    .Fontsize = 6
                Else
                    .Fontsize = FontSize
                End If
                .Fontname = Fontname
            End With
            .BorderVisible = False
        End With

        With Settings.Output
            .DPI = ChartOutputResolution._600_dpi
            .PaperFormat = ChartOutputRatio.LandScape
            ' The only output difference from ApplyElribexWordSettings is the 8 cm width instead
            ' of 16 cm.
            .ChartWidth = ChartOutputWidth._8_cm
        End With
    End Sub

End Class
''' <summary>
''' The defaults match the output values of the PowerPoint preset: 300 dpi, landscape, 16 cm.
''' </summary>
Public Class ChartOutputSettings

    Public Property DPI As ChartOutputResolution = ChartOutputResolution._300_dpi
    Public Property PaperFormat As ChartOutputRatio = ChartOutputRatio.LandScape
    Public Property ChartWidth As ChartOutputWidth = ChartOutputWidth._16_cm

    Public Property FilenameAutomatic As Boolean = True
    Public Property Filename As String = ""
    Public Property LastLayoutFile As String = ""

End Class
''' <summary>
''' The constructor creates exactly three axis entries. Calling Add again with one of these keys
''' throws ArgumentException, so further axes need new keys.
''' </summary>
Public Class ChartAxesSettings

    Public Property AxesSetting As Dictionary(Of String, ChartAxisSettings) = Nothing

    Sub New()
        AxesSetting = New Dictionary(Of String, ChartAxisSettings)
        AxesSetting.Add("X", New ChartAxisSettings)
        AxesSetting.Add("Y", New ChartAxisSettings)
        AxesSetting.Add("Y2", New ChartAxisSettings)
    End Sub

End Class
''' <summary>
''' Font name, size and colour, used for the legend, header, footer and border. The constructor
''' repeats the initializer values, so every new instance starts as Arial, 24, black.
''' </summary>
Public Class ChartStyle
    Public Property Fontname As String = "Arial"
    Public Property Fontsize As Single = 24
    Public Property Fontcolor As System.Drawing.Color = System.Drawing.Color.Black

    Sub New()
        Fontsize = 24
        Fontcolor = System.Drawing.Color.Black
        Fontname = "Arial"
    End Sub
End Class

''' <summary>
''' Holds one series' visibility, line, symbol, legend and fill values. Instances live in
''' ChartSettings.Series, and none of the presets change them.
''' </summary>
Public Class SeriesSettings
    Public Property Visible As Boolean = True
    Public Property ChartGroup As Integer = 0
    Public Property SeriesIndex As Integer = 0
    ''' <summary>
    ''' Fehlt bei Marker!
    ''' </summary>
    ''' <returns></returns>
    Public Property LineColor As System.Drawing.Color = System.Drawing.Color.AliceBlue
    Public Property LineStyle As LinePatternEnum = LinePatternEnum.Solid
    Public Property LineWidth As Integer = 1

    Public Property LegendLabel As String = ""
    Public Property LegendVisible As Boolean = False

    Public Property SymbolColor As System.Drawing.Color = System.Drawing.Color.Bisque

    Public Property SymbolSize As Integer = 1

    Public Property SymbolShape As SymbolShapeEnum = SymbolShapeEnum.InvertedTri

    Public Property AreaColor As System.Drawing.Color = System.Drawing.Color.BlanchedAlmond

End Class

Public Class ChartDiagramSettings

    ''' <summary>
    ''' Hintergrund-Farbe
    ''' </summary>
    Public Property BackColor As System.Drawing.Color = System.Drawing.Color.Transparent

    ''' <summary>
    ''' Überschrift
    ''' </summary>
    Public Property HeaderText As String = "Überschrift"
    Public Property HeaderTitle As String = ""
    Public Property HeaderVisible As Boolean = False
    ''' <summary>
    ''' Header, footer and border each get their own ChartStyle through As New, so changing one
    ''' never alters another. This lets the presets give header and footer different sizes.
    ''' </summary>
    Public Property HeaderStyle As New ChartStyle

    ''' <summary>
    ''' Unterschrift, in der Regel Quellangabe
    ''' </summary>
    Public Property FooterText As String = "Unterschrift"
    Public Property FooterTitle As String = ""
    Public Property FooterVisible As Boolean = False
    Public Property FooterStyle As New ChartStyle

    ''' <summary>
    ''' Rahmen (besser "Stift" nur erlaubte Farbe!)
    ''' </summary>
    Public Property Border As New ChartStyle
    ''' <summary>
    ''' True by default, but all three presets set it to False.
    ''' </summary>
    Public Property BorderVisible As Boolean = True

End Class
#End Region
