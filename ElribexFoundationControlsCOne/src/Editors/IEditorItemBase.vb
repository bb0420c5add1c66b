Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Supplies

Namespace Editors

''' <summary>
''' What every item of an editor carries: its label, its drawing style and its icon.
''' </summary>
Public Interface IEditorItemBase
  Property Labeling As ILabel
  Property Rendering As DrawStyle
  Property Iconing As Iconing
End Interface
End Namespace
