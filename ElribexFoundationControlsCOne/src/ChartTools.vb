' Shared helpers for C1Chart controls that reverse a series' point order, clone a chart through
' its string serialization and then reattach label images, give text samples for line patterns,
' and apply preset looks. ApplyCTag ties these together: it reads a ChartTag from the chart's Tag,
' writes back stored axis limits and reapplies a stored style through ApplyChartStyle, which picks
' one private preset routine.
Imports C1.Win.C1Chart
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports Elribex.Foundation.Basics


''' <summary>
''' Every member is Shared, so callers use the class name directly and never create an instance.
''' </summary>
Public MustInherit Class ChartTools

#Region "Data-Processing"

''' <summary>
''' Reverses the series in place and returns the same object, for example points (0,1),(1,2),(2,3)
''' come back as (2,3),(1,2),(0,1).
''' </summary>
Public Shared Function InvertSequenceOfChartDataInASeries(s As ChartDataSeries) As ChartDataSeries

Dim a As Object = s.PointData.CopyDataOut()

' Only PointF arrays are handled, and any other data layout falls through to the exception.
If TypeOf a Is PointF() Then
Dim PointAry() As PointF = CType(a, PointF())
Dim N As Integer = PointAry.Length - 1
Dim PointAry1(N) As PointF
' i starts at -1 and is raised before each use, so it runs 0..N while j runs N..0; an empty array
' gives N = -1, an empty result and no loop pass.
Dim i As Integer = -1
For j As Integer = N To 0 Step -1
	i += 1
	PointAry1(i) = PointAry(j)
Next
s.PointData.CopyDataIn(PointAry1)
Return s
End If
Throw New Exception("Die Daten sind kein Array von PointF")

End Function


#End Region

#Region "Copy COne"

    ''' <summary>
    ''' Loads the source's serialized state into a new chart, then assigns the copy's labels the
    ''' source labels' Image objects.
    ''' </summary>
    Public Shared Function DeepCopyOfChart(ByRef ChartControl As C1Chart) As C1Chart

        Dim CC As New C1Chart
        Dim A As String = ChartControl.SaveChartAndImagesToString(False)

        CC.LoadChartAndImagesFromString(A)

        ' A copy label gets an image only when text, X, Y and the group, series and point indices
        ' all match; every pair is compared, so duplicate labels each receive the image.
        For Each L As C1.Win.C1Chart.Label In ChartControl.ChartLabels.LabelsCollection
            For Each L1 As C1.Win.C1Chart.Label In CC.ChartLabels.LabelsCollection
                If L.Text = L1.Text Then
                    If L.AttachMethodData.X = L1.AttachMethodData.X Then
                        If L.AttachMethodData.Y = L1.AttachMethodData.Y Then
                            If L.AttachMethodData.GroupIndex = L1.AttachMethodData.GroupIndex Then
                                If L.AttachMethodData.SeriesIndex = L1.AttachMethodData.SeriesIndex Then
                                    If L.AttachMethodData.PointIndex = L1.AttachMethodData.PointIndex Then
                                        L1.Image = L.Image
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next

        Return CC
    End Function

    ''' <summary>
    ''' Works like the function above, but loads into a chart the caller supplies instead of a new
    ''' one.
    ''' </summary>
    Public Shared Sub DeepCopyOfChart(ByRef ChartControl As C1Chart, ByRef ChartCopy As C1Chart)
       
        Dim A As String = ChartControl.SaveChartAndImagesToString(False)
        ChartCopy.LoadChartAndImagesFromString(A)

        For Each L As C1.Win.C1Chart.Label In ChartControl.ChartLabels.LabelsCollection
            For Each L1 As C1.Win.C1Chart.Label In ChartCopy.ChartLabels.LabelsCollection
                If L.Text = L1.Text Then
                    If L.AttachMethodData.X = L1.AttachMethodData.X Then
                        If L.AttachMethodData.Y = L1.AttachMethodData.Y Then
                            If L.AttachMethodData.GroupIndex = L1.AttachMethodData.GroupIndex Then
                                If L.AttachMethodData.SeriesIndex = L1.AttachMethodData.SeriesIndex Then
                                    If L.AttachMethodData.PointIndex = L1.AttachMethodData.PointIndex Then
                                        L1.Image = L.Image
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next

    End Sub
    #End Region

    #Region "XSpec"

    ''' <summary>
    ''' Builds a sample drawn with dash and dot characters, for example Dash gives four dashes
    ''' separated by spaces; other patterns get no sample text.
    ''' </summary>
    Public Shared Function GetNameOfLinePattern(LinePattern As LinePatternEnum) As String
        Dim Name As String = ""
        Select Case LinePattern
            Case LinePatternEnum.Dash
                Name = "― ― ― ―"
            Case LinePatternEnum.DashDot
                Name = "―·―·―·"
            Case LinePatternEnum.DashDotDot
                Name = "―··―··"
            Case LinePatternEnum.Dot
                Name = "······"
            Case LinePatternEnum.Solid
                Name = "――――――"
        End Select
        Return Name
    End Function

    #End Region

    #Region "2 Styles"
    Public Enum ChartStyle
        none
        Purist
        Elribex
        PowerPoint
System
WORD
    End Enum

    ''' <summary>
    ''' none returns at once, PowerPoint throws NotImplementedException, and each remaining value
    ''' calls one routine that sets only its own properties and leaves the rest as they were.
    ''' </summary>
    Public Shared Sub ApplyChartStyle(ChartControl As C1Chart, Style As ChartStyle)
        Select Case Style
            Case ChartTools.ChartStyle.none
                Exit Sub
            Case ChartTools.ChartStyle.Purist
                ApplyPuristStyle(ChartControl)
            Case ChartTools.ChartStyle.PowerPoint
                Throw New NotImplementedException()
            Case ChartTools.ChartStyle.Elribex
                ApplyElribexStyle(ChartControl)
Case ChartTools.ChartStyle.System
	ApplySystemStyle(ChartControl)
Case ChartTools.ChartStyle.WORD
	ApplyWORDStyle(ChartControl)
End Select
End Sub

Private Shared Sub ApplySystemStyle(ChartControl As C1Chart)
With ChartControl
.UseAntiAliasedGraphics = False
.UseAntiAliasedText = False

With .Style
	.BackColor = SystemColors.Control
	With .Border
		.BorderStyle = BorderStyleEnum.PlainLine
		.Rounding.All = 0
	End With
	
End With

With .ChartArea
	.Style.BackColor = SystemColors.Control
	.Style.Border.Color = SystemColors.ControlDark
	.Style.Border.BorderStyle = BorderStyleEnum.Solid
End With
End With

End Sub

''' <summary>
''' Unlike the other presets, this turns anti-aliasing on, hides the WinForms border, styles the
''' legend and header, boxes the plot area and makes all three axes avoid annotation overlap.
''' </summary>
Private Shared Sub ApplyWORDStyle(ChartControl As C1Chart)
With ChartControl
.UseAntiAliasedGraphics =True
.UseAntiAliasedText = True

With .Style
	.BackColor = Color.White
	.Border.BorderStyle = BorderStyleEnum.PlainLine	
End With
.BorderStyle = Windows.Forms.BorderStyle.None

With .Legend.Style
.ForeColor = Color.Black
.Border.BorderStyle= BorderStyleEnum.PlainLine
End With

With .Header
	.Compass = CompassEnum.North
End With

With .ChartArea
                .Style.Opaque = False
	.Style.BackColor = Color.White
	.Style.ForeColor = Color.Black
	.Style.Border.BorderStyle = BorderStyleEnum.PlainLine
	.PlotArea.Boxed = True
End With
With .ChartArea.AxisX
	.NoAnnoOverlap = True
End With
With .ChartArea.AxisY
	.NoAnnoOverlap = True
End With
With .ChartArea.AxisY2
	.NoAnnoOverlap = True
End With
End With
End Sub

Private Shared Sub ApplyPuristStyle(ChartControl As C1Chart)
With ChartControl
.UseAntiAliasedGraphics = False
.UseAntiAliasedText = False

With .Style
	.BackColor = Color.White
	With .Border
		.BorderStyle = BorderStyleEnum.PlainLine
		.Rounding.All = 0
	End With
	
End With

With .ChartArea
                .Style.BackColor = Color.White
                .Style.Border.BorderStyle = BorderStyleEnum.PlainLine
            End With
End With
End Sub


    ''' <summary>
    ''' Same steps as the purist preset, but both backgrounds use one fixed ARGB value and the solid
    ''' chart-area border takes Company.Colors.Blue.
    ''' </summary>
    Private Shared Sub ApplyElribexStyle(ChartControl As C1Chart)
        With ChartControl
            .UseAntiAliasedGraphics = False
            .UseAntiAliasedText = False
            With .Style
                .BackColor = Color.FromArgb(255, 223, 227, 238)
                With .Border
                    .BorderStyle = BorderStyleEnum.PlainLine
                    .Rounding.All = 0
                End With

            End With

            With .ChartArea
                .Style.BackColor = Color.FromArgb(255, 223, 227, 238)
                .Style.Border.BorderStyle = BorderStyleEnum.Solid
                .Style.Border.Color = Company.Colors.Blue
            End With
        End With

    End Sub
    #End Region

    #Region "ChartTag"

    ''' <summary>
    ''' If Tag is Nothing or not a ChartTag, CT stays Nothing and the chart is left unchanged.
    ''' </summary>
    Public Shared Sub ApplyCTag(ChartControl As C1Chart)
Dim CT As ChartTag = Nothing
With ChartControl
If Not .Tag Is Nothing Then
	If TypeOf .Tag Is ChartTag Then
		CT = CType(.Tag, ChartTag)
		End If
End If
If Not CT Is Nothing Then
	With .ChartArea
		' Writes the stored limits back to the X, Y and Y2 axes.
		If CT.KeepAxisExtrema Then
			With .AxisX
				.Max = CT.Xmax
				.Min = CT.Xmin
			End With
			With .AxisY
				.Max = CT.Ymax
				.Min = CT.Ymin
			End With
			With .AxisY2
				.Max = CT.Y2max
				.Min = CT.Y2min
			End With
		End If
	End With
	' The stored style passes through ApplyChartStyle, so a stored PowerPoint style throws
	' NotImplementedException here.
	If CT.KeepLayout Then
		ApplyChartStyle(ChartControl, CT.ChartStyle)
	End If
End If
End With
End Sub

    #End Region

   

End Class
