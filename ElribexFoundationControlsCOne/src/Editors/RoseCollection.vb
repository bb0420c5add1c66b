' Keeps an indexed list of Rose items in two dictionaries, index to item and item to index, so
' lookups work both ways. Each add path appends at the next index, which equals the current count,
' and fills both maps through AddToCollection. SetItem replaces an item in place and keeps the
' reverse map in step. The constructor puts Rose.DefaultRose at index 0.
Imports C1.Win.FlexGrid
Namespace Editors
Public Class RoseCollection
    Inherits ccEditorItemListBase
    Private _Items As New Dictionary(Of Integer, Rose)
    Private _Keys As New Dictionary(Of Rose, Integer)
    Public Sub New()
        Add(Rose.DefaultRose)
    End Sub
    Public Function Add(Rose As Rose) As Integer
        ' Nothing removes entries, so indexes stay dense; with items at 0, 1 and 2, the new one
        ' gets 3.
        Dim rtn = _Items.Count
        AddToCollection(rtn, Rose)
        Return rtn
    End Function
    Public Function Add() As Integer
        Dim rtn = _Items.Count
        Dim MyRose = New Rose
        AddToCollection(rtn, MyRose)
        Return rtn
    End Function
    Public Function AddNew() As Rose
        Dim rtn = _Items.Count
        Dim MyRose = New Rose
        AddToCollection(rtn, MyRose)
        Return MyRose
    End Function
    Public Function Item(Index As Integer) As Rose
        If (_Items.ContainsKey(Index)) Then
            Return _Items(Index)
        Else
            Return Nothing
        End If
    End Function
    Default Public ReadOnly Property ContainsItem(Item As Rose) As Boolean
        Get
            If (_Items.ContainsValue(Item)) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ContainsIndex(Index As Integer) As Boolean
        Get
            ' Reads the reverse map, so a slot set to Nothing through SetItem reports False here.
            If (_Keys.ContainsValue(Index)) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 for Nothing or for a Rose not in the collection.
    ''' </summary>
    Public Function GetIndex(Item As Rose) As Integer
        If (Item IsNot Nothing AndAlso _Keys.ContainsKey(Item)) Then
            Return _Keys(Item)
        Else
            Return -1
        End If
    End Function
    Public Function Items() As List(Of Rose)
        Return _Items.Values.ToList
    End Function
    Public Function SetItem(Index As Integer, Item As Rose) As Boolean
        If (_Items.ContainsKey(Index)) Then
            Dim OldItem = _Items(Index)
            ' Drops the old reverse entry only while it still points at this index.
            If OldItem IsNot Nothing AndAlso _Keys.ContainsKey(OldItem) AndAlso _Keys(OldItem) = Index Then _Keys.Remove(OldItem)
            _Items(Index) = Item
            ' If this Rose already sits at another index, its reverse entry now points here.
            If Item IsNot Nothing Then _Keys(Item) = Index
            Return True
        Else
            Return False
        End If
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return _Items.Count
        End Get
    End Property
    Private Sub AddToCollection(Index As Integer, Item As Rose)
        ' The reverse map is filled first, so a duplicate or Nothing item throws before _Items
        ' changes.
        _Keys.Add(Item, Index)
        _Items.Add(Index, Item)
    End Sub
End Class
End Namespace
