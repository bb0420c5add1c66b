' Extends the labeled container with read-only iconing and rendering objects for IViewable. The
' base constructor validates the label first, and then both extra arguments must be non-Nothing.
Namespace Viewables
  Public Class ViewableContainer(Of TBase, TIconing As Drawing.IIconingBase, TRendering As Drawing.IDrawStyleBase)
      Inherits LabelingContainer(Of TBase)
      Implements IViewable(Of TIconing, TRendering)

      Protected ReadOnly _iconing As TIconing
      Protected ReadOnly _rendering As TRendering

      Public ReadOnly Property Iconing As TIconing Implements IViewable(Of TIconing, TRendering).Iconing
        Get
          Return _iconing
        End Get
      End Property

      Public ReadOnly Property Rendering As TRendering Implements IViewable(Of TIconing, TRendering).Rendering
        Get
          Return _rendering
        End Get
      End Property

      Public Sub New(baseObject As TBase, labeling As ILabel, iconing As TIconing, rendering As TRendering)
        MyBase.New(baseObject, labeling)
        ' And evaluates both tests, and one Nothing argument is enough to throw
        ' ArgumentNullException. Because the fields are ReadOnly, they can only be assigned in
        ' this constructor.
        If iconing IsNot Nothing And rendering IsNot Nothing Then
          _iconing = iconing
          _rendering = rendering
        Else
          Throw New ArgumentNullException
        End If
      End Sub

    End Class
End Namespace
