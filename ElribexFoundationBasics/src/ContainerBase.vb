''' <summary>
''' Holds one object of type TBase, set once by the protected constructor and read back through
''' BaseObject. Passing Nothing to the constructor throws an ArgumentException.
''' </summary>
Public MustInherit Class ContainerBase(Of TBase)
    Implements IContainerBase(Of TBase)

#Region "Variables"
    Protected ReadOnly _baseObject As TBase
#End Region

#Region "Precessor"
    Protected Sub New(ByVal baseObject As TBase)
        If baseObject IsNot Nothing Then
            _baseObject = baseObject
        Else
            Throw New ArgumentException
        End If
    End Sub
#End Region

#Region "Properties"

    Public ReadOnly Property BaseObject As TBase Implements IContainerBase(Of TBase).BaseObject
        Get
            Return _baseObject
        End Get
    End Property


#End Region

End Class
