' Shared, lazily created registry of Design objects. The count property, the list getter and the
' constructor all run CompileDesignList first. That method only creates the empty collections when
' they are missing, and the list getter returns a read-only wrapper over the shared list.
Imports System.Windows.Forms
Imports System.IO.Directory
Imports System.Collections.ObjectModel

Public MustInherit Class DesignList

  Private Shared _Designs As Dictionary(Of Integer, Design) = Nothing
  Private Shared _DesignsList As List(Of Design) = Nothing

  Public Shared ReadOnly Property DesignCount As Integer
    Get
      If _Designs Is Nothing Then CompileDesignList()
      Return _Designs.Count
    End Get
  End Property

  Public Sub New()

    Call CompileDesignList()

  End Sub

  Public Shared Function GetDesignList() As ReadOnlyCollection(Of Design)

    If _Designs Is Nothing Then CompileDesignList()

    ' ReadOnlyCollection wraps _DesignsList rather than copying it, so later changes to the list
    ' show through.
    Return New ReadOnlyCollection(Of Design)(_DesignsList)

  End Function ' GetDesignList


  Private Shared Sub CompileDesignList()

    If _Designs Is Nothing Then _Designs = New Dictionary(Of Integer, Design)
    If _DesignsList Is Nothing Then _DesignsList = New List(Of Design)

  End Sub

End Class
