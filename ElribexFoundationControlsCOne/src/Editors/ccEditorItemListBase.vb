' Declares an empty interface and an empty base class for editor item lists.
Namespace Editors
Public Interface IEditorItemListBase
End Interface

Public Class ccEditorItemListBase

End Class
End Namespace
