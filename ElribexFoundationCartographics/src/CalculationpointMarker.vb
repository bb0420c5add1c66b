Imports System.Drawing.Imaging
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Numerics

''' <summary>
''' A visible Marker for the Calculationenginge
''' </summary>
Public Class CalculationpointMarker

	''' <summary>
	''' The displayed Image, Uses Point.X Point.Y as reference
	''' </summary>
	Public Property BMP As Bitmap = Nothing
	''' <summary>
	''' Set this to False if you don't want a line to be drawn after the box, defaults to True
	''' </summary>
	Public Property DrawLineFromMarkerToBox As Boolean = True
	''' <summary>
	''' The color and hue of the frame and linking the buxbox and the center, defaults to 1 Black
	''' </summary>
	Public Property BoxOutlinePen As Pen = New Pen(Color.Black, 1)
	''' <summary>
	''' Thickness of the frame around the tooltipbox
	''' </summary>
	Public Property BoxFrameThickness As Integer = 1
	''' <summary>
	''' Where the tooltipbox is in releation to the marker, defaults to Northeast
	''' </summary>
	Public Property BoxAdjustment As Compass = Compass.Northeast
	''' <summary>
	''' The Size of the tooltipbox, defaults to auto
	''' </summary>
	Public Property BoxSize As Size = Size.Empty
	''' <summary>
	''' If True the Size of the tooltipbox adjust to the size of the text, defaults to True
	''' </summary>
	Public Property BoxSizeFollowsText As Boolean = True
	''' <summary>
	''' Padding between text and tooltipbox, defaults to 2,2
	''' </summary>
	Public Property BoxTextPadding As Size = New Size(2, 2)
	''' <summary>
	''' Radius of the corners, defaults to 0 (Square)
	''' </summary>
	Public Property BoxFrameRadius As Integer = 0
	''' <summary>
	''' Direction of TextAlign in relation to marker center, defaults to Center
	''' </summary>
	Public Property TextAdjustment As Compass = Compass.Center
	''' <summary>
	''' Where the marker is in relation to Point.X Point.Y, defaults to zero offset
	''' </summary>
	Public Property Offset As Point = New Point(0, 0)
	''' <summary>
	''' Offset to the marker of the toolstipbox, must be calculated manually.
	''' </summary>
	Public Property ToolTipOffset As Point = New Point(0, 0)
	''' <summary>
	''' Text to be displayed in the tooltipbox
	''' </summary>
	Public Property TooltipText As String = ""
	''' <summary>
	''' Font to be used to display the text in the tooltipbox
	''' </summary>
	Public Property ToolTipFont As Font = New Font("Arial", 10)
	''' <summary>
	''' Foreground color to be used to display the text in the tooltipbox, defaults to Black
	''' </summary>
	Public Property ToolTipForeground As Brush = New SolidBrush(Color.Black)
	''' <summary>
	''' Background color to be used to display the text in the tooltipbox, defaults to Yellow
	''' </summary>
	Public Property ToolTipFill As Brush = New SolidBrush(Color.Yellow)
	''' <summary>
	''' Outlining color and hue frame of the tooltipbox, defaults to 1 Black
	''' </summary>
	Public Property ToolTipStroke As Pen = New Pen(Color.Black)
	''' <summary>
	''' Activates and deactivates the backgroundfill of the text and the backgroundfill of the box, defaults to 2
	''' </summary>
	Public Property ToolTipMode As Integer = 2
	''' <summary>
	''' Position of the tooltip relative to the marker in meter, defaults to 20,20, depending on the scale pixel-releation will differ
	''' </summary>
	Public Property ToolTipPosition As Point = New Point(20, 20)
	''' <summary>
	''' Hard, round or target shape of the tooltip
	''' </summary>
	Public Property ToolTipShape As ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
	''' <summary>
	''' Marker for Google-Earth, (Does not work yet!)
	''' </summary>
	Public Property GoogleMarker As MarkerGoogleType = MarkerGoogleType.lightblue_pushpin   'For KML-Export only
	''' <summary>
	''' Marker for Elribex-Maps
	''' </summary>
	Public Property ElribexMarker As MarkerBMP = MarkerBMP.blaues_Quadrat_klein
	''' <summary>
	''' Makes Elribex.Foundation draw ElribexMarkerBMP, or GoogleMarkerBMP instead
	''' </summary>
	Public Property UseElribexMarker As Boolean = False
	''' <summary>
	''' Distance between marker and tooltipbox, defaults to 20
	''' </summary>
	Public Property Shift As Integer = 20
	''' <summary>
	''' This is assigned only in the constructor. The marker cannot be moved to another point
	''' afterwards.
	''' </summary>
	Private _CalculationPoint As CalculationPoint = Nothing
	''' <summary>
	''' The calculationpoint this marker leads to
	''' </summary>
	Public ReadOnly Property Point As CalculationPoint
		Get
			Return _CalculationPoint
		End Get
	End Property

	''' <summary>
	''' Creates a new marker for the given calculationpoint and sets its name as tooltiptext
	''' </summary>
	''' <param name="P">Source calculationpoint</param>
	Public Sub New(ByVal P As CalculationPoint)

		' A Nothing point throws here. The name is copied once, so renaming the point later does
		' not change TooltipText.
		TooltipText = P.Name
		_CalculationPoint = P


	End Sub

	''' <summary>
	''' This sets only the marker choice and the tooltip colours and shape. BMP and Offset stay
	''' unchanged until SetMarkerBitmap is called with ElribexMarker. Each call creates new brushes
	''' and pens, and the earlier ones are not disposed.
	''' </summary>
	Public Sub ApplyPointtypeDesign(PointType As CalculationPointType)
		Select Case PointType
			Case CalculationPointType.ContourFlag
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.none
				UseElribexMarker = True
				' A transparent fill means only the text and the frame are visible.
				ToolTipFill = New SolidBrush(Color.Transparent)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Rechteck

			Case CalculationPointType.InstallationABP
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Anlagenbezugspunkt
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.DarkBlue)
				ToolTipForeground = New SolidBrush(Color.LightCyan)
				ToolTipStroke = New Pen(Color.LightCyan)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.MeasuringPoint
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Microphon
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.DarkBlue)
				ToolTipForeground = New SolidBrush(Color.LightCyan)
				ToolTipStroke = New Pen(Color.LightCyan)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.EmissionPoint
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Schallquelle_groß
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.DarkRed)
				ToolTipForeground = New SolidBrush(Color.LightGray)
				ToolTipStroke = New Pen(Color.LightGray)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.Immissionpoint
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Immissionsort_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.LightCyan)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.RangeSBP
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Schießbahnbezugspunkt
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.Magenta)
				ToolTipForeground = New SolidBrush(Color.GhostWhite)
				ToolTipStroke = New Pen(Color.Magenta)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.Zone
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.blaues_Quadrat_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.LightPink)
				ToolTipForeground = New SolidBrush(Color.DarkMagenta)
				ToolTipStroke = New Pen(Color.DarkMagenta)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

			Case CalculationPointType.Georeference
				' When UseElribexMarker is set to False, only GoogleMarker is set, and ElribexMarker
				' keeps whatever value it had before.
				GoogleMarker = Elribex.Foundation.Cartographics.MarkerGoogleType.purple_small
				UseElribexMarker = False
				ToolTipFill = New SolidBrush(Color.PaleGreen)
				ToolTipForeground = New SolidBrush(Color.DarkGreen)
				ToolTipStroke = New Pen(Color.DarkGreen)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Rechteck
			Case CalculationPointType.Target
				GoogleMarker = Elribex.Foundation.Cartographics.MarkerGoogleType.purple_small
				UseElribexMarker = False
				ToolTipFill = New SolidBrush(Color.Transparent)
				ToolTipForeground = New SolidBrush(Color.DarkRed)
				ToolTipStroke = New Pen(Color.DarkRed)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
			Case CalculationPointType.FiringPosition
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.roter_Kreis_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.Magenta)
				ToolTipForeground = New SolidBrush(Color.GhostWhite)
				ToolTipStroke = New Pen(Color.Magenta)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
			Case CalculationPointType.WindroseSector
				GoogleMarker = Elribex.Foundation.Cartographics.MarkerGoogleType.orange
				UseElribexMarker = False
				ToolTipFill = New SolidBrush(Color.LightGreen)
				ToolTipForeground = New SolidBrush(Color.DarkGreen)
				ToolTipStroke = New Pen(Color.DarkGreen)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Rechteck
			Case CalculationPointType.OptimizedImmissionPoint
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Immissionsort_klein
				' In this branch the last assignment wins, so ElribexMarker ends as
				' blaues_Quadrat_klein.
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.roter_Kreis_klein
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.blaues_Quadrat_klein
				GoogleMarker = Elribex.Foundation.Cartographics.MarkerGoogleType.blue_dot
				UseElribexMarker = False
				ToolTipFill = New SolidBrush(Color.LightCyan)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
			Case CalculationPointType.SamplePointArea
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Immissionsort_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.LightCyan)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
			Case CalculationPointType.SamplePointWay
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Immissionsort_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.LightCyan)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild
			' Any unlisted point type gets the Immissionpoint look.
			Case Else
				ElribexMarker = Elribex.Foundation.Cartographics.MarkerBMP.Immissionsort_klein
				UseElribexMarker = True
				ToolTipFill = New SolidBrush(Color.LightCyan)
				ToolTipForeground = New SolidBrush(Color.DarkBlue)
				ToolTipStroke = New Pen(Color.DarkBlue)
				ToolTipShape = Elribex.Foundation.Cartographics.ToolTipShape.Schild

		End Select
	End Sub

	''' <summary>
	''' Returns the Offset of a given marker based on its BMP and adjustment
	''' </summary>
	''' <param name="MarkerBMP">The BMP to calculate from</param>
	''' <param name="MarkerAdjustment">The adjustment to calculate from</param>
	Public Shared Function GetMarkerOffset(ByVal MarkerBMP As Bitmap, ByVal MarkerAdjustment As Compass) As Point

		Dim Result As New Point(0, 0)
		Dim Referencepoint As New Point(0, 0)

		' A Compass value not listed here leaves the anchor at (0,0), so the bitmap's top-left
		' corner sits on the point. A Nothing bitmap throws before this line is reached.
		Select Case MarkerAdjustment
			Case Compass.Center
				' CInt rounds halves to the nearest even number, so an odd size of 15 gives 7.5,
				' which becomes 8, while 13 gives 6.5, which becomes 6.
				Referencepoint = New Point(CInt(MarkerBMP.Size.Width / 2), CInt(MarkerBMP.Size.Height / 2))
			Case Compass.East
				Referencepoint = New Point(MarkerBMP.Size.Width, CInt(MarkerBMP.Size.Height / 2))
			Case Compass.North
				Referencepoint = New Point(CInt(MarkerBMP.Size.Width / 2), MarkerBMP.Size.Height)
			Case Compass.Northeast
				Referencepoint = New Point(MarkerBMP.Size.Width, MarkerBMP.Size.Height)
			Case Compass.Northwest
				Referencepoint = New Point(0, MarkerBMP.Size.Height)
			Case Compass.South
				Referencepoint = New Point(CInt(MarkerBMP.Size.Width / 2), 0)
			Case Compass.Southeast
				Referencepoint = New Point(MarkerBMP.Size.Width, 0)
			Case Compass.Southwest
				Referencepoint = New Point(0, 0)
			Case Compass.West
				Referencepoint = New Point(0, CInt(MarkerBMP.Size.Height / 2))
		End Select

		' The offset is the negated anchor, so the bitmap's anchor pixel lands on Point.X,
		' Point.Y. For a 16x16 bitmap with Center the anchor is (8,8) and the offset is (-8,-8).
		' For North with 16x16 it is (8,16), giving (-8,-16).
		Result = New Point(-Referencepoint.X, -Referencepoint.Y)

		Return Result

	End Function

	''' <summary>
	''' Rearranges the tooltipoffset based on marker adjust and shift
	''' </summary>
	Public Sub SetOffsetFromShift()
		Dim Referencepoint As New Point(0, 0)

		Select Case BoxAdjustment
			Case Compass.Center : Referencepoint = New Point(0, 0)
			Case Compass.East : Referencepoint = New Point(Shift, 0)
			' Screen Y grows downward, so north means a negative Y shift.
			Case Compass.North : Referencepoint = New Point(0, -Shift)
			Case Compass.Northeast : Referencepoint = New Point(Shift, -Shift)
			Case Compass.Northwest : Referencepoint = New Point(-Shift, -Shift)
			Case Compass.South : Referencepoint = New Point(0, Shift)
			Case Compass.Southeast : Referencepoint = New Point(Shift, Shift)
			Case Compass.Southwest : Referencepoint = New Point(-Shift, Shift)
			Case Compass.West : Referencepoint = New Point(-Shift, 0)
		End Select

		' This overwrites ToolTipOffset and builds on the current Offset, so call it after
		' SetMarkerBitmap or after setting Offset by hand. With Shift 20, Northeast and Offset
		' (-8,-8), the result is (12,-28).
		ToolTipOffset = New Point(Referencepoint.X + Offset.X, Referencepoint.Y + Offset.Y)

	End Sub

	''' <summary>
	''' Copies the values from an externally created marker to this one
	''' </summary>
	''' <param name="Marker">The source marker</param>
	''' <param name="ExcludeText">set to false if you want to copy the tooltiptext too, defaults to True</param>
	Public Sub CopyFromMarker(ByVal Marker As CalculationpointMarker, Optional ByVal ExcludeText As Boolean = True)
		' Unlike GetFlatCopy, this leaves DrawLineFromMarkerToBox, BoxOutlinePen,
		' BoxFrameThickness, BoxSize, BoxSizeFollowsText, BoxTextPadding, BoxFrameRadius,
		' TextAdjustment and the linked point unchanged. Brushes, pens, the font and the bitmap
		' are shared by reference, not duplicated.
		With Marker
			BMP = .BMP
			BoxAdjustment = .BoxAdjustment
			Offset = .Offset
			ToolTipFont = .ToolTipFont
			ToolTipForeground = .ToolTipForeground
			ToolTipFill = .ToolTipFill
			ToolTipStroke = .ToolTipStroke
			ToolTipMode = .ToolTipMode
			GoogleMarker = .GoogleMarker
			ElribexMarker = .ElribexMarker
			ToolTipPosition = .ToolTipPosition
			ToolTipOffset = .ToolTipOffset
			ToolTipShape = .ToolTipShape
			UseElribexMarker = .UseElribexMarker
			Shift = .Shift
			' The text is copied only when the caller passes ExcludeText = False. By default the
			' marker keeps its own text.
			If ExcludeText = False Then TooltipText = .TooltipText
		End With
	End Sub

	''' <summary>
	''' Applies a desired markerbitmap and updates its offset automatically
	''' </summary>
	''' <param name="MarkerType">Desired markertype</param>
	''' <returns>New markeroffset</returns>
	Public Function SetMarkerBitmap(ByVal MarkerType As MarkerBMP) As Point
		Dim MBMP As Bitmap = Nothing
		Dim MCP As Compass = Compass.Center
		' ElribexMarker is set to the requested value even when the Case Else fallback loads
		' Marker_none.
		ElribexMarker = MarkerType
		Select Case MarkerType
			Case MarkerBMP.none
				MBMP = My.Resources.Marker_none
				MCP = Compass.Center
			Case MarkerBMP.Anlagenbezugspunkt
				MBMP = My.Resources.ABP
				MCP = Compass.Center
			Case MarkerBMP.Schallquelle_klein
				MBMP = My.Resources.SourcePoint_S
				MCP = Compass.Center
			Case MarkerBMP.Schallquelle_groß
				MBMP = My.Resources.Source
				MCP = Compass.Center
			Case MarkerBMP.Schießbahnbezugspunkt
				MBMP = My.Resources.SBP
				MCP = Compass.Center
			Case MarkerBMP.blaues_Quadrat_klein
				MBMP = My.Resources.MarkerSquareBlue_S
				MCP = Compass.Center
			Case MarkerBMP.Flagge_gross
				MBMP = My.Resources.Marker_L
				' This is the only marker anchored North. Its anchor is the bottom centre of the
				' bitmap, so the image is drawn above the point.
				MCP = Compass.North
			Case MarkerBMP.Flagge_klein
				MBMP = My.Resources.Marker_S
				MCP = Compass.Center
			Case MarkerBMP.gelber_Kreis_klein
				MBMP = My.Resources.Marker_Circle_YellowToBlack16
				MCP = Compass.Center
			Case MarkerBMP.Immissionsort_klein
				MBMP = My.Resources.ReceiverPoint_S
				MCP = Compass.Center
			Case MarkerBMP.roter_Kreis_klein
				MBMP = My.Resources.MarkerCircleRed_S
				MCP = Compass.Center
			Case MarkerBMP.Microphon
				MBMP = My.Resources.Mircrophon
				MCP = Compass.Center
			Case Else
				MBMP = My.Resources.Marker_none
				MCP = Compass.Center
		End Select

		BMP = MBMP
		' Only Offset is updated here. ToolTipOffset keeps its old value until SetOffsetFromShift
		' is called.
		Offset = GetMarkerOffset(BMP, MCP)
		Return Offset
	End Function


	''' <summary>
	''' Optical Background Color of the BoundingBox of the label
	''' </summary>
	Public Function GetTooltipFillColor() As Color
		' This throws InvalidCastException when ToolTipFill holds a brush other than a SolidBrush,
		' for example a gradient or texture brush.
		Return CType(ToolTipFill, SolidBrush).Color
	End Function

	''' <summary>
	''' Optical Foreground Color of Text
	''' </summary>
	Public Function GetTooltipForegroundColor() As Color
		' This has the same restriction as the fill: ToolTipForeground must be a SolidBrush.
		Return CType(ToolTipForeground, SolidBrush).Color
	End Function

	''' <summary>
	''' Optical Frame Color
	''' </summary>
	Public Function GetTooltipStrokeColor() As Color
		Return ToolTipStroke.Color
	End Function

	''' <summary>
	''' Optical Background Color of the BoundingBox of the label
	''' </summary>
	Public Sub SetTooltipFillFromColor(ByVal Color As Color)
		' Each setter replaces the object with a new one. Markers that shared the old brush or pen
		' through CopyFromMarker or GetFlatCopy stop sharing it.
		ToolTipFill = New SolidBrush(Color)
	End Sub

	''' <summary>
	''' Optical Foreground Color of Text
	''' </summary>
	Public Sub SetTooltipForegroundFromColor(ByVal Color As Color)
		ToolTipForeground = New SolidBrush(Color)
	End Sub

	''' <summary>
	''' Optical Frame Color
	''' </summary>
	Public Sub SetTooltipStrokeFromColor(ByVal Color As Color)
		ToolTipStroke = New Pen(Color)

	End Sub

#Region "Farben Setzen"


	''' <summary>
	''' This is a shallow copy. The new marker refers to the same CalculationPoint, Bitmap, Font,
	''' Pen and Brush objects as the source, so disposing or changing one of these objects affects
	''' both markers.
	''' </summary>
	Public Shared Function GetFlatCopy(ByVal TheObject As CalculationpointMarker) As CalculationpointMarker
		Dim Erg As New CalculationpointMarker(TheObject._CalculationPoint)
		With TheObject
			Erg.BMP = .BMP
			Erg.DrawLineFromMarkerToBox = .DrawLineFromMarkerToBox
			Erg.BoxOutlinePen = .BoxOutlinePen
			Erg.BoxFrameThickness = .BoxFrameThickness
			Erg.BoxAdjustment = .BoxAdjustment
			Erg.BoxSize = .BoxSize
			Erg.BoxSizeFollowsText = .BoxSizeFollowsText
			Erg.BoxTextPadding = .BoxTextPadding
			Erg.BoxFrameRadius = .BoxFrameRadius
			Erg.TextAdjustment = .TextAdjustment
			Erg.Offset = .Offset
			Erg.ToolTipOffset = .ToolTipOffset
			' This replaces the point name that the constructor set, so the copy shows the
			' source's current text.
			Erg.TooltipText = .TooltipText
			Erg.ToolTipFont = .ToolTipFont
			Erg.ToolTipForeground = .ToolTipForeground
			Erg.ToolTipFill = .ToolTipFill
			Erg.ToolTipStroke = .ToolTipStroke
			Erg.ToolTipMode = .ToolTipMode
			Erg.ToolTipPosition = .ToolTipPosition
			Erg.ToolTipShape = .ToolTipShape
			Erg.GoogleMarker = .GoogleMarker
			Erg.ElribexMarker = .ElribexMarker
			Erg.UseElribexMarker = .UseElribexMarker
			Erg.Shift = .Shift
		End With
		Return Erg
	End Function



#End Region

End Class
