
''' <summary>
''' Holds one axis's display options as plain auto-properties, and the constructor sets the
''' defaults: visible axis and labels, inside ticks, black grid colors and a placeholder title in
''' 24-point Arial.
''' </summary>
Public Class ChartAxisSettings
	
	Sub New()
		MyBase.New
		' Min and Max both start at 0, and no code here checks that Min is below Max, so a new
		' instance keeps equal limits until a caller sets them.
		Min = 0
		Max = 0
		Visible = True
		MajorTicks=ChartAxisTicks.innen
		MinorTicks = ChartAxisTicks.innen
		MajorTicksVisible = True
		MinorTicksVisible = True
		MajorGridcolor = Color.Black
		MinorGridcolor = Color.Black
		TextVisible = True
		Titel = "Achsentitel"
		TitelFontname= "Arial"
		TitelFontsize = 24
		TitelFontcolor = Color.Black
		TickLabels = ChartAxisTickLabels.nah
	End Sub
	
	Public Property Min As Double
	
	Public Property Max As Double
	
	Public Property Visible As Boolean
	
	Public Property MajorTicks As ChartAxisTicks
	
	Public Property MinorTicks As ChartAxisTicks
	
	Public Property MajorTicksVisible As Boolean
	
	Public Property MinorTicksVisible As Boolean
	
	Public Property MajorGridcolor As Color
	
	Public Property MinorGridcolor As Color
	
	Public Property TextVisible As Boolean
	
	Public Property Titel As String
	
	Public Property TitelFontname As String
	
	Public Property TitelFontsize As Single
	
	Public Property TitelFontcolor As Color
	
	Public Property TickLabels As ChartAxisTickLabels
End Class
