' Builds the editor in a fixed order: it sets InternalCall and a zero WGS84 reference, creates the
' designer controls, stores the arguments and an empty point list, then calls InitializeControl
' last.
Namespace Editors
Partial Public Class PointListEdit
    Inherits ccBaseRibbonForm

    Private WithEvents Chartdata As C1.Win.C1Chart.ChartData

    ' txtListName and txtRemark are declared once, in PointListEdit.Setup.vb.

    Public Sub New(Optional ByVal AsControl As Boolean = False, Optional ByVal HandleOnlyFiletypeIndicator As Integer = 0, Optional ByVal UserLogo As Bitmap = Nothing)
        InternalCall = True
        GeoReference.GeoReferenceGEOWGS84 = New Elribex.Foundation.Cartographics.Location(0, 0, 0, 32, Elribex.Foundation.Cartographics.CoordinateTransformation.GeoProjection.GEO, Elribex.Foundation.Cartographics.CoordinateTransformation.GeoDatum.WGS84)
        InitializeComponent()
        Me.UserLogo = UserLogo
        _RestrictedToFileTypeIndicator = HandleOnlyFiletypeIndicator
        _PointList = New List(Of Elribex.Foundation.Cartographics.CalculationPoint)
        ' A form can only be hosted inside another control when TopLevel is False, so passing
        ' AsControl = True makes it embeddable.
        Me.TopLevel = Not AsControl
        InitializeControl()
    End Sub

End Class
End Namespace
