Namespace Editors
Public Class DirectivityCollection
  Inherits ccEditorItemListBase

  ''' <summary>
  ''' _Items and _Keys must always be kept as mirror maps. A Directivity can be held only once, and
  ''' never as Nothing, because it is a key of _Keys.
  ''' </summary>
  Private _Items As New Dictionary(Of Integer, Directivity)
  Private _Keys As New Dictionary(Of Directivity, Integer)

  ''' <summary>
  ''' A new collection already holds one default entry at index 0, so Count is 1 before any Add.
  ''' </summary>
  Sub New()

    Add(Directivity.DefaultDirectivity(0.5, 6))

  End Sub

#Region "Add-Methods"
  ''' <summary>
  ''' adds a Directivity to the collection
  ''' </summary>
  ''' <returns>
  ''' Index of the Directivity in the collection.
  ''' </returns>
  ''' <remarks>
  ''' If the collection is empty:
  ''' The index for the first realloc will be simply the array index.
  ''' If the collection is not empty:
  ''' Conut+1 (not a functional index).
  ''' </remarks>
  Public Function Add(Directivity As Directivity) As Integer

    ' Nothing here ever removes a key, so indices stay 0..Count-1 and Count is always the next
    ' free key.
    Dim i As Integer = _Items.Count

    AddToCollection(i, Directivity)

    Return i

  End Function
  ''' <summary>
  ''' adds a default Directivity to the collection
  ''' </summary>
  ''' <returns>
  ''' Index of the Directivity in the collection.
  ''' </returns>
  ''' <remarks>
  ''' </remarks>
  Public Function Add() As Integer

    Dim i As Integer = _Items.Count

    ' The parameterless Directivity has no values allocated.
    Dim new_Directivity As New Directivity

    AddToCollection(i, new_Directivity)

    Return i

  End Function
  Public Function AddNew() As Directivity

    Dim i As Integer = _Items.Count

    Dim new_Directivity As New Directivity

    AddToCollection(i, new_Directivity)

    Return new_Directivity

  End Function

#End Region

#Region "Accessor-Methods"
  ''' <summary>
  ''' gets the Directivity-class of provided index
  ''' </summary>
  ''' <param name="Index">the index of the Directivity to output</param>
  ''' <returns>the targeted Directivity</returns>
  ''' <remarks></remarks>
  Public Function Item(Index As Integer) As Directivity

    ' A missing index returns Nothing instead of throwing.
    If _Items.ContainsKey(Index) Then
      Return _Items(Index)
    End If

    Return Nothing

  End Function
  ''' <summary>
  ''' test, if the DirectivityCollection contains the provided Directivity
  ''' </summary>
  ''' <param name="Item">the item to be tested</param>
  ''' <value>Tag to be tested</value>
  ''' <returns>True, if the tag was found, else if not.</returns>
  ''' <remarks></remarks>
  Default Public ReadOnly Property ContainsItem(Item As Directivity) As Boolean
    Get

      If _Items.ContainsValue(Item) Then
        Return True
      Else
        Return False
      End If

    End Get
  End Property
  ''' <summary>
  ''' tests, if the DirectivityCollection contains the provided index
  ''' </summary>
  ''' <param name="Index">the index to be tested</param>
  ''' <value>index to be tested</value>
  ''' <returns>True, if the tag was found, else if not.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ContainsIndex(Index As Integer) As Boolean
    Get

      ' An index whose slot SetItem has set to Nothing counts as absent here, although Item and
      ' SetItem still accept that index.
      If _Keys.ContainsValue(Index) Then
        Return True
      Else
        Return False
      End If

    End Get
  End Property
  ''' <summary>
  ''' Gets an index of provided Directivity
  ''' </summary>
  ''' <param name="Item">The Directivity of which the index should be output</param>
  ''' <returns>
  ''' On success: an existing index, represents the provided Directivity
  ''' On failure: -1
  ''' </returns>
  ''' <remarks></remarks>
  Public Function GetIndex(Item As Directivity) As Integer

    If Item IsNot Nothing AndAlso _Items.ContainsValue(Item) Then
      Return _Keys(Item)
    End If

    Return -1

  End Function
  Public Function GetDirectivityByName(DirectivityName As String) As Directivity

    ' A Nothing name compares equal to "", so it returns Nothing without throwing. With duplicate
    ' names, which match is returned depends on the dictionary's enumeration order.
    If DirectivityName <> "" And DirectivityName IsNot Nothing Then
      For Each i As KeyValuePair(Of Integer, Directivity) In _Items
        If i.Value IsNot Nothing AndAlso i.Value.Labeling IsNot Nothing AndAlso i.Value.Labeling.Name = DirectivityName Then
          Return i.Value
        End If
      Next
      Return Nothing
    End If

    Return Nothing

  End Function
  ''' <summary>
  ''' Get a copy of all items.
  ''' </summary>
  ''' <returns>Items as List of Tags</returns>
  ''' <remarks></remarks>
  Public Function Items() As List(Of Directivity)

    ' Each call returns a new list, but the Directivity objects in it are the same ones the
    ' collection holds.
    Return _Items.Values.ToList()

  End Function

  ''' <summary>
  ''' Set Directivity to provided index, except if index is out of range. Index can be lower than Count.
  ''' </summary>
  ''' <param name="Index">Position index of the Directivity in array</param>
  ''' <param name="Item">Directivity to be placed</param>
  ''' <returns>True on success, False on failure. Failure if index is out of range of the existing array, or if the Directivity is held at another index.</returns>
  ''' <remarks></remarks>
  Public Function SetItem(Index As Integer, Item As Directivity) As Boolean

    ' SetItem only replaces an existing index and never grows the collection. Passing Nothing
    ' drops the reverse entry for that slot.
    If _Items.ContainsKey(Index) Then
      If Item IsNot Nothing AndAlso _Keys.ContainsKey(Item) AndAlso _Keys(Item) <> Index Then Return False
      If _Items(Index) IsNot Nothing Then _Keys.Remove(_Items(Index))
      _Items(Index) = Item
      If Item IsNot Nothing Then _Keys(Item) = Index
      Return True
    End If

    Return False

  End Function

  Public ReadOnly Property Count As Integer
    Get
      Return _Items.Count
    End Get
  End Property

#End Region

  Private Sub AddToCollection(Index As Integer, Item As Directivity)

    ' _Keys is written before _Items.
    _Keys.Add(Item, Index)
    _Items.Add(Index, Item)

  End Sub

End Class
End Namespace
