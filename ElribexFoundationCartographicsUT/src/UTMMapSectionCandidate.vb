' Pairs a Peano precision with a UTM area and the PcMap chart that covers it, all fixed at
' construction as read-only fields.
Imports Elribex.Foundation.Cartographics.Peano

Friend Class UTMMapSectionCandidate
	Public ReadOnly PeanoPrecision As PrecisionOfPeano

	Public ReadOnly CommonSectionArea As BoundingBox(Of CoordinateTransformation.PlanePoint)
	Public ReadOnly Chart As Elribex.Foundation.Drawing.PcMap.PcMap.Chart


	Public Sub New(pp As PrecisionOfPeano, csa As BoundingBox(Of CoordinateTransformation.PlanePoint), ct As Elribex.Foundation.Drawing.PcMap.PcMap.Chart)
		' Both references are required: if either is Nothing, ArgumentNullException is thrown
		' before any field is set. The precision is a value type and needs no check.
		If (Not csa Is Nothing) And (Not ct Is Nothing) Then
			PeanoPrecision = pp
			CommonSectionArea = csa
			Chart = ct
		Else
			Throw New ArgumentNullException
		End If
	End Sub

End Class
