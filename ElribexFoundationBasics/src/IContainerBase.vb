''' <summary>
''' Read access to the one object a container wraps.
''' </summary>
Public Interface IContainerBase(Of TBase)
    ReadOnly Property BaseObject As TBase
End Interface
