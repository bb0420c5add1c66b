''' <summary>
''' Presents a list of S as a list of T, converting each source element only when it is first read
''' and keeping the converted objects in a cache keyed by source index. The cache is read through
''' GetItem, LoadItem and the indexers, and every call that adds, removes, inserts or sets writes
''' the converted value to the source first and then moves the cache keys so they still match source
''' positions. Every member takes the same lock object, which SyncRoot also returns, and since the
''' lock is re-entrant the public overloads can call one another while holding it.
''' </summary>
Public MustInherit Class LazyLoadingList(Of T As Class, S As Class)
    Implements ILazyLoadingList(Of T)

    ''' <summary>
    ''' Holds the real data, so Count and all index checks come from this list and not from the
    ''' cache.
    ''' </summary>
    Protected ReadOnly source As IList(Of S)
    ''' <summary>
    ''' Holds only the indexes that have been converted or assigned, so the keys can have gaps and
    ''' hold fewer entries than Count.
    ''' </summary>
    Protected items As New Dictionary(Of Integer, T)
    ''' <summary>
    ''' Is combined with the source's own IsReadOnly, so either one being set blocks every change.
    ''' </summary>
    Protected _isReadOnly As Boolean
    Protected ReadOnly lock As New Object

    ''' <summary>
    ''' Turns a source element into the T that callers see; it is called once for each index when
    ''' that index is first loaded.
    ''' </summary>
    Protected MustOverride Function Convert(item As S) As T
    ''' <summary>
    ''' Turns a caller's T back into a source element; every add, insert or set goes through it
    ''' before the source is changed.
    ''' </summary>
    Protected MustOverride Function Convert(interactive As T) As S
    Protected Sub New(source As IList(Of S), Optional isReadOnly As Boolean = False)
        If IsNothing(source) Then Throw New ArgumentNullException("source")
        Me.source = source
        _isReadOnly = isReadOnly
    End Sub

    Public Sub Add(item As T) Implements ICollection(Of T).Add
        SyncLock lock
            If Not item Is Nothing Then
                ' Goes to the IList overload so the add steps live in one place.
                Add(CObj(item))
            Else : Throw New ArgumentNullException
            End If
        End SyncLock
    End Sub

    Public Function Add(value As Object) As Integer Implements IList.Add
        SyncLock lock
            If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then
                If Not IsReadOnly Then
                    Dim typed As T = CType(value, T)
                    source.Add(Convert(typed))
                    ' The new element is cached right away as the instance the caller passed, so
                    ' reading it back later does not convert it again.
                    items.Add(source.Count - 1, typed)
                    ' Count is read after the source grew, so this is the index of the new
                    ' element.
                    Return Count - 1
                Else : Throw New AccessViolationException
                End If
            Else : Throw New ArgumentException
            End If
        End SyncLock
    End Function

    Public Sub Clear() Implements ICollection(Of T).Clear, IList.Clear
        SyncLock lock
            If Not IsReadOnly Then
                items.Clear()
                source.Clear()
            Else : Throw New AccessViolationException
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Looks only at cached items, so an element whose index has never been loaded gives False
    ''' here.
    ''' </summary>
    Public Function Contains(item As T) As Boolean Implements ICollection(Of T).Contains
        SyncLock lock
            If Not item Is Nothing Then
                Return items.Values.Contains(item)
            Else : Throw New ArgumentNullException
            End If
        End SyncLock
    End Function

    Public Function Contains(value As Object) As Boolean Implements IList.Contains
        SyncLock lock
            If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then
                Return Contains(CType(value, T))
            Else : Throw New ArgumentException
            End If
        End SyncLock
    End Function

    Public Sub CopyTo(array() As T, arrayIndex As Integer) Implements ICollection(Of T).CopyTo
        SyncLock lock
            ' If the count is zero, the array is null, the start index is negative or the array is
            ' too short, nothing is copied and no exception is thrown.
            If (Me.Count > 0) And (Not array Is Nothing) And (arrayIndex >= 0) And (arrayIndex + Me.Count <= array.Length) Then
                For I As Integer = 0 To Count - 1
                    ' Reading through the indexer loads and caches every element on the way.
                    array(I + arrayIndex) = Me(I)
                Next
            End If
        End SyncLock
    End Sub

    Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
        SyncLock lock
            If (Me.Count > 0) And (Not array Is Nothing) And (index >= 0) And (index + Me.Count <= array.Length) Then
                For I As Integer = 0 To Count - 1
                    array.SetValue(Me(I), I + index)
                Next
            End If
        End SyncLock
    End Sub

    Public ReadOnly Property Count As Integer Implements ICollection(Of T).Count, IList.Count
        Get
            SyncLock lock
                Return source.Count
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of T).IsReadOnly, IList.IsReadOnly
        Get
            SyncLock lock
                ' Also checks the wrapped list, because a fixed source would reject changes even
                ' when the flag is clear.
                Return _isReadOnly Or source.IsReadOnly
            End SyncLock
        End Get
    End Property

    Public Function Remove(item As T) As Boolean Implements ICollection(Of T).Remove
        SyncLock lock
            If (Not item Is Nothing) AndAlso items.ContainsValue(item) Then
                If Not IsReadOnly Then
                    ' Finds the cache key of the item; if the same object is cached under two
                    ' keys, SingleOrDefault throws InvalidOperationException.
                    Dim index As Integer = (From kvp As KeyValuePair(Of Integer, T) In items Where CObj(kvp.Value).Equals(item) Select kvp.Key).SingleOrDefault
                    RemoveAt(index)
                    Return True
                Else : Throw New AccessViolationException
                End If
            ElseIf item Is Nothing Then
                Throw New ArgumentNullException
            End If
            ' Reached for an item that is not null and not cached, even if the source holds an
            ' equal element.
            Return False
        End SyncLock
    End Function

    Public Sub Remove(value As Object) Implements IList.Remove
        SyncLock lock
            If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then
                Remove(CType(value, T))
            Else : Throw New ArgumentException
            End If
        End SyncLock
    End Sub

    Public Sub RemoveAt(index As Integer) Implements IList(Of T).RemoveAt, IList.RemoveAt
        SyncLock lock
            If (index >= 0) And (index < Count) Then
                If Not IsReadOnly Then
                    source.RemoveAt(index)
                    ' The highest cached key bounds the shift; an empty cache gives -1, so the
                    ' loop does not run and Remove(-1) has no effect.
                    Dim max As Integer = If(items.Count > 0, items.Keys.Max, -1)
                    ' Moves each cached slot down by one. A slot whose next key is not cached is
                    ' converted again from the source, which has already shifted. Example: cache
                    ' {0:a,1:b,3:d} over four elements, RemoveAt(1): slot 1 becomes a conversion
                    ' of the old element 2, slot 2 stays uncached, key 3 is removed, so the result
                    ' is {0:a,1:c}.
                    For I As Integer = index To max - 1
                        If items.ContainsKey(I) Then
                            If items.ContainsKey(I + 1) Then
                                items(I) = items(I + 1)
                            Else : items(I) = Convert(source(I))
                            End If
                        End If
                    Next
                    items.Remove(max)
                Else : Throw New AccessViolationException
                End If
            Else : Throw New IndexOutOfRangeException
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Finds the index only among cached values, so an uncached element gives -1.
    ''' </summary>
    Public Function IndexOf(item As T) As Integer Implements IList(Of T).IndexOf
        SyncLock lock
            If Not item Is Nothing Then
                If items.Values.Contains(item) Then Return (From kvp As KeyValuePair(Of Integer, T) In items Where CObj(kvp.Value).Equals(item) Select kvp.Key).SingleOrDefault
            Else : Throw New ArgumentNullException
            End If
            Return -1
        End SyncLock
    End Function

    Public Function IndexOf(value As Object) As Integer Implements IList.IndexOf
        SyncLock lock
            If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then Return IndexOf(CType(value, T))
            Throw New ArgumentException
        End SyncLock
    End Function

    Public Sub Insert(index As Integer, item As T) Implements IList(Of T).Insert
        SyncLock lock
            ' Index must be less than Count, so this cannot append at the end; Add does that.
            If (index >= 0) And (index < Count) Then
                If Not IsReadOnly Then
                    source.Insert(index, Convert(item))
                    Dim max As Integer = If(items.Count > 0, items.Keys.Max, -1)
                    ' Makes room above the highest cached key, because the loop below only
                    ' rewrites keys that already exist.
                    If max >= index Then items.Add(max + 1, items(max))
                    ' Walks down from the top and moves each cached slot up by one. Example: cache
                    ' {0:a,2:c} over three elements, Insert(1,x): key 3 gets c, slot 2 is
                    ' converted from the shifted source element b, then slot 1 gets x, so the
                    ' result is {0:a,1:x,2:b,3:c}.
                    For I As Integer = max To index + 1 Step -1
                        If items.ContainsKey(I) Then
                            If items.ContainsKey(I - 1) Then
                                items(I) = items(I - 1)
                            Else : items(I) = Convert(source(I))
                            End If
                        End If
                    Next
                    If items.ContainsKey(index) Then
                        items(index) = item
                    Else : items.Add(index, item)
                    End If
                Else : Throw New AccessViolationException
                End If
            Else : Throw New IndexOutOfRangeException
            End If
        End SyncLock
    End Sub

    Public Sub Insert(index As Integer, value As Object) Implements IList.Insert
        SyncLock lock
            If (index >= 0) And (index < Count) Then
                ' A null value or one that is not a T is ignored without an exception, unlike the
                ' other IList overloads.
                If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then
                    Insert(index, CType(value, T))
                End If
            Else : Throw New IndexOutOfRangeException
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Converts a source element at most once; after that the cached instance is returned, so
    ''' callers always get the same object for an index.
    ''' </summary>
    Protected Sub LoadItem(index As Integer)
        SyncLock lock
            If (index >= 0) And (index < Count) Then
                If (items.Count >= 0) And (Not items.ContainsKey(index)) Then
                    items.Add(index, Convert(source(index)))
                End If
            Else : Throw New IndexOutOfRangeException
            End If
        End SyncLock
    End Sub

    Protected Overridable Sub SetItem(index As Integer, item As T)
        SyncLock lock
            If (index >= 0) And (index < Count) Then
                If Not IsReadOnly Then
                    ' The source is written first, so a failing Convert leaves the cache
                    ' unchanged.
                    source(index) = Convert(item)
                    LoadItem(index)
                    ' Overwrites whatever LoadItem cached, so the cache keeps the caller's
                    ' instance and not a new conversion of it.
                    items(index) = item
                Else : Throw New AccessViolationException
                End If
            Else : Throw New IndexOutOfRangeException
            End If
        End SyncLock
    End Sub

    Protected Overridable Function GetItem(index As Integer) As T
        SyncLock lock
            If (index >= 0) And (index < Count) Then
                ' After LoadItem the key is present, so the cached value is what gets returned.
                LoadItem(index)
                If items.ContainsKey(index) Then Return items(index)
            Else : Throw New IndexOutOfRangeException
            End If
            Return Nothing
        End SyncLock
    End Function

    Default Public Property Item(index As Integer) As T Implements IList(Of T).Item
        Get
            SyncLock lock
                Return GetItem(index)
            End SyncLock
        End Get
        Set(value As T)
            SyncLock lock
                If Not value Is Nothing Then
                    SetItem(index, value)
                Else : Throw New ArgumentNullException
                End If
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' Sends non-generic access through the typed indexer, so it gets the same checks and lazy
    ''' loading.
    ''' </summary>
    Private Property ItemObject(index As Integer) As Object Implements IList.Item
        Get
            SyncLock lock
                Return Me(index)
            End SyncLock
        End Get
        Set(value As Object)
            SyncLock lock
                If (Not value Is Nothing) AndAlso (TypeOf value Is T) Then
                    Me(index) = CType(value, T)
                Else : Throw New ArgumentException
                End If
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
        Get
            ' Gives out the internal lock, so outside code that locks on it blocks every member of
            ' this list.
            Return lock
        End Get
    End Property

    Public ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    Public Iterator Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        ' The bound is read once and each element is locked on its own, so if the list shrinks
        ' during iteration the indexer throws IndexOutOfRangeException; a full pass loads every
        ' element into the cache.
        For I As Integer = 0 To Count - 1
            Yield Me(I)
        Next
    End Function

    Public Iterator Function GetAsObjectEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        For I As Integer = 0 To Count - 1
            Yield Me(I)
        Next
    End Function
End Class
