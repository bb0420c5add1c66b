' Wraps a base object through ContainerBase and adds a read-only Labeling. The constructor rejects
' a Nothing label with ArgumentNullException.
Namespace Viewables
  Public Class LabelingContainer(Of TBase)
      Inherits ContainerBase(Of TBase)
      Implements ILabelingEnabled

      Protected ReadOnly _labeling As ILabel

      Public ReadOnly Property Labeling As ILabel Implements ILabelingEnabled.Labeling
        Get
          Return _labeling
        End Get
      End Property

      Public Sub New(baseObject As TBase, labeling As ILabel)
        MyBase.New(baseObject)
        If labeling IsNot Nothing Then
          _labeling = labeling
        Else
          Throw New ArgumentNullException
        End If
      End Sub

    End Class
End Namespace
