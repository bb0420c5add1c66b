Namespace Viewables
  ''' <summary>
  ''' An object that carries an icon and a render style.
  ''' </summary>
  Public Interface IViewable(Of TIconing, TRendering)
    ReadOnly Property Iconing As TIconing
    ReadOnly Property Rendering As TRendering
  End Interface
End Namespace
