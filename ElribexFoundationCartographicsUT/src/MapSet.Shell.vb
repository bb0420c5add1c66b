Imports Elribex.Foundation.Geometry.TwoD.Class

''' <summary>
''' Declares no members here. IMapControlContent and IMapSetFactory return this type.
''' </summary>
Partial Public Class MapSet

End Class
