' Keeps editor templates in a collection that numbers them in the order they are added, and offers
' a factory for a labelled default template. The collection holds two dictionaries that are kept
' in step: one maps index to template, and the other maps template to index for reverse lookup.
' Every add goes through AddToCollection, and SetItem changes both maps together. The constructor
' places the default template at index 0.
Namespace Editors

    Public Class EditorTemplate
        Inherits ccEditorItemBase

        ''' <summary>
        ''' Builds a new template whose Labeling is a fresh Naming with a name and description
        ''' filled in. Each call returns a separate instance, so adding it again does not hit the
        ''' duplicate-key rule.
        ''' </summary>
        Overloads Shared Function DefaultEditorTemplate() As EditorTemplate

            Dim x = New EditorTemplate
            x.Labeling = New Basics.Naming

            With x.Labeling
                .Name = "Default-Richtcharakteristik"
                .Description = "Ein Beispiel für eine Richtcharakteristik"
                .Description = "Eine Default-Richtcharakteristik kann zur Demonstration verwendet werden, insbesondere im Designmode."
            End With

            Return x

        End Function


    End Class

    Public Class EditorTemplateCollection
        Inherits ccEditorItemListBase

        ''' <summary>
        ''' Each add uses the current count as its key, so keys run 0, 1, 2 and so on with no gaps.
        ''' </summary>
        Private _Items As Dictionary(Of Integer, EditorTemplate) = New Dictionary(Of Integer, EditorTemplate)
        ''' <summary>
        ''' Reverse map from template to index, read by GetIndex and checked by SetItem.
        ''' </summary>
        Private _Keys As Dictionary(Of EditorTemplate, Integer) = New Dictionary(Of EditorTemplate, Integer)

        Sub New()
            ' The default template takes index 0, so a new collection has a Count of 1 and the
            ' first template a caller adds gets index 1.
            Add(EditorTemplate.DefaultEditorTemplate)
        End Sub

        Overloads Function Add(EditorTemplate As EditorTemplate) As Integer
            ' The next index is the current count; for example, it is 3 when indexes 0 to 2 are
            ' taken.
            Dim x As Integer = _Items.Count
            AddToCollection(x, EditorTemplate)
            Return x
        End Function

        Overloads Function Add() As Integer
            Dim x As Integer = _Items.Count
            Dim EditorTemplate As New EditorTemplate
            AddToCollection(x, EditorTemplate)
            Return x
        End Function

        ''' <summary>
        ''' Returns the new template itself rather than its index; use GetIndex when the number is
        ''' needed.
        ''' </summary>
        Overloads Function AddNew() As EditorTemplate
            Dim x As Integer = _Items.Count
            Dim EditorTemplate As New EditorTemplate
            AddToCollection(x, EditorTemplate)
            Return EditorTemplate
        End Function

        ''' <summary>
        ''' Returns Nothing both for an unknown index and for an index that SetItem filled with
        ''' Nothing.
        ''' </summary>
        Overloads Function Item(Index As Integer) As EditorTemplate
            If _Items.ContainsKey(Index) Then
                Return _Items(Index)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Because this is the Default property, collection(template) tells whether the template is
        ''' stored; it scans all values.
        ''' </summary>
        Default Overloads ReadOnly Property ContainsItem(Item As EditorTemplate) As Boolean
            Get
                If _Items.ContainsValue(Item) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Overloads ReadOnly Property ContainsIndex(Index As Integer) As Boolean
            Get
                If _Keys.ContainsValue(Index) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns -1 for Nothing or for a template not in the collection, so test for -1 before
        ''' using the result as an index.
        ''' </summary>
        Function GetIndex(Item As EditorTemplate) As Integer
            If Item IsNot Nothing AndAlso _Items.ContainsValue(Item) Then
                Return _Keys(Item)
            Else
                Return -1
            End If
        End Function


        ''' <summary>
        ''' Builds a new list on each call, so adding to or removing from it leaves the collection
        ''' unchanged.
        ''' </summary>
        Overloads Function Items() As List(Of EditorTemplate)
            Return _Items.Values.ToList
        End Function

        ''' <summary>
        ''' Replaces only an existing index and never grows the collection; an unknown index returns
        ''' False, as does a template held at another index. Storing Nothing leaves that index with no
        ''' reverse entry.
        ''' </summary>
        Overloads Function SetItem(Index As Integer, Item As EditorTemplate) As Boolean
            If _Items.ContainsKey(Index) Then
                If Item IsNot Nothing AndAlso _Keys.ContainsKey(Item) AndAlso _Keys(Item) <> Index Then Return False
                If _Items(Index) IsNot Nothing Then _Keys.Remove(_Items(Index))
                _Items(Index) = Item
                If Item IsNot Nothing Then _Keys(Item) = Index
                Return True
            Else
                Return False
            End If
        End Function

        ReadOnly Property Count As Integer
            Get
                Return _Items.Count
            End Get
        End Property

        Private Sub AddToCollection(Index As Integer, Item As EditorTemplate)
            ' The template is a dictionary key in _Keys, so adding an instance already in the
            ' collection, or Nothing, makes this Add throw before _Items is changed.
            _Keys.Add(Item, Index)
            _Items.Add(Index, Item)
        End Sub

    End Class

End Namespace
