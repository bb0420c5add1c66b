Public Class HiTagLegend
	'Die Anzeige der Legende wird in OpenStreetMap aktiviert.
	'Die Legende wird nur angezeigt, wenn mindestens ein Bild eine Position hat. Es wird ein Pixel entsprechend der Position des Bildes kopiert.
	'Die Position des Bildes in OpenStreetMap wird mit einem größeren und bunten Pixel angezeigt

	Public Sub New()
		' The legend stays hidden unless it is switched on.
		ShowLegend = False
		' Places the legend 1% in from the left and top edges.
		LegendLeftFraction = 0.01
		LegendTopFraction = 0.01
		LegendRows = 10
		LegendfontFamily = "Arial"
		LegendColor = ""
		' By the rule on LegendFontSizeFraction, 0.02 on an 800 × 450 area gives 0.02 × √360000 =
		' 12.
		LegendFontSizeFraction = 0.02
	End Sub
	''' <summary>
	''' Ist ein True-Wert angegeben, wird die Legende eingeblendet. Ist kein oder ein False-Wert angegeben, wird keine Legende angezeigt.
	''' </summary>
	Public Property ShowLegend As Boolean
	''' <summary>
	''' Prozentuale Angabe ( 0 ... 1 ) der X-Koordinate. Wenn 0.5 angegeben ist, liegt die Legende im horizontalen Mittelpunkt.
	''' </summary>
	Public Property LegendLeftFraction As Double
	''' <summary>
	''' Prozentuale Angabe ( 0 ... 1 ) der Y-Koordinate. Wenn 0.5 angegeben ist, liegt die Legende im vertikalen Mittelpunkt.
	''' </summary>
	Public Property LegendTopFraction As Double
	''' <summary>
	''' Anzahl der Zeilen in der Legende.
	''' </summary>
	Public Property LegendRows As Integer

	''' <summary>
	''' Schriftart
	''' </summary>
	Public Property LegendfontFamily As String

	''' <summary>
	''' Farbangabe in der Form "RGB,Rot von 00..ff, Grün von 00..ff, Blau von 00..ff". Voreinstellung ist Schwarz.
	''' </summary>
	Public Property LegendColor As String

	''' <summary>
	''' Anteil der Fontgröße im Verhältnis zur Fläche als Wurzelangabe (SquareRoot)
	''' </summary>
	Public Property LegendFontSizeFraction As Double


End Class
