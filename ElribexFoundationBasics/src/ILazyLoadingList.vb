''' <summary>
''' A list whose items are converted from their stored form only when first read.
''' </summary>
Public Interface ILazyLoadingList(Of T)
    Inherits IList(Of T), IList
End Interface
