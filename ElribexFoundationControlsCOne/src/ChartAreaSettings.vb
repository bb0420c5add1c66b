
''' <summary>
''' Holds plot-area and legend options for a chart as plain auto-properties, and the constructor
''' fills in the defaults: a boxed plot area, cross hatching applied, transparent colors, a visible
''' plot area at opacity 1, jelly-bean color generation, and a visible, north-placed, non-reversed
''' legend.
''' </summary>
Public Class ChartAreaSettings
	
	Sub New()
		MyBase.New
		Boxed = True
		HatchStyle = C1.Win.C1Chart.HatchStyleEnum.Cross
		ApplyHatching = True
		Forecolor = Color.Transparent
		Backcolor = Color.Transparent
		Backcolor2 = Color.Transparent
		PlotAreaVisible = True
		' Opacity starts at 1, and nothing in this class limits the value to a range.
		PlotAreOpacity = 1
		ColorGeneration = C1.Win.C1Chart.ColorGeneration.JellyBeans
		LegendVisible = True
		LegendStyle = New ChartStyle
		LegendCompass = C1.Win.C1Chart.CompassEnum.North
		LegendReversed = False
	End Sub
	
	Public Property Boxed As Boolean
	
	Public Property HatchStyle As C1.Win.C1Chart.HatchStyleEnum
	
	Public Property ApplyHatching As Boolean
	
	Public Property Forecolor As Color
	
	Public Property Backcolor As Color
	
	Public Property Backcolor2 As Color
	
	Public Property PlotAreaVisible As Boolean
	
	Public Property PlotAreOpacity As Double
	
	Public Property ColorGeneration As C1.Win.C1Chart.ColorGeneration
	
	Public Property LegendVisible As Boolean
	
	Public Property LegendStyle As ChartStyle
	
	Public Property LegendCompass As C1.Win.C1Chart.CompassEnum
	
	Public Property LegendReversed As Boolean
End Class
