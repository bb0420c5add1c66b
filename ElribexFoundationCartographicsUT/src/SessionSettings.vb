Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.SessionSettings

Partial Public Class DataLayerSet 

#Region "Nested classes"

#End Region

End Class

Partial Public Class DataLayer

#Region "Nested classes"

#End Region

End Class
