''' <summary>
''' Four corners of a box, in the order lower left, lower right, upper right, upper left.
''' </summary>
Public Interface IBoundingBox(Of T)
    Property LowerLeft As T
    Property LowerRight As T
    Property UpperRight As T
    Property UpperLeft As T
End Interface
