' Gives each editor item a sequential Ident from a shared counter, starting at 0 for the first
' instance created in the process. It also carries the labeling, rendering and icon properties of
' IEditorItemBase plus a free Tag object for caller data.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Supplies

Namespace Editors

''' <summary>
''' class to simplify use of Editor-Classes
''' </summary>
Public Class ccEditorItemBase
  Implements IEditorItemBase

  Sub New()

    Ident = getNewIdent()

  End Sub

  Protected Ident As Integer = -1
  Protected _Tag As Object = Nothing

#Region "Interface"
  Property Labeling As ILabel Implements IEditorItemBase.Labeling
  Property Rendering As DrawStyle Implements IEditorItemBase.Rendering
  Property Iconing As Iconing Implements IEditorItemBase.Iconing

  Property Tag As Object
    Get
      Return _Tag
    End Get
    Set(ByVal value As Object)
      _Tag = value
    End Set
  End Property
#End Region

  Private Shared IdentCounter As Integer = -1
  Private Shared Function getNewIdent() As Integer

    IdentCounter += 1
    Return IdentCounter

  End Function

End Class
End Namespace
