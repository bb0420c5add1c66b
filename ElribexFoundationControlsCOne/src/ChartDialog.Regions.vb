Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

#Region "Ribbon Components"
#End Region
#Region "AxesTab"
#End Region
#Region "Axes2Tab"
#End Region
End Class
