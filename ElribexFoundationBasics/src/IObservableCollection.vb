Imports System.Collections.Specialized
Imports System.ComponentModel

''' <summary>
''' A collection that reports changes of its content and of its items.
''' </summary>
Public Interface IObservableCollection(Of T)
    Inherits IList(Of T), INotifyCollectionChanged, INotifyPropertyChanged
End Interface
