Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel

''' <summary>
'''  Abgewandelte ObservableCollection mit zusätzlicher Funktionalität, um auch PropertyChanged-Events der Kinder-Elemente mit abzufangen.
''' </summary>
''' <typeparam name="T"></typeparam>
Public Class ObservableCollection(Of T As INotifyPropertyChanged)
  Inherits System.Collections.ObjectModel.ObservableCollection(Of T)
  Implements IObservableCollection(Of T)

  ''' <summary>
  ''' Eigener Konstruktor, der die benötigten Funktionen aufruft.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    ' Subscribing to its own CollectionChanged lets every later add, remove or replace hook or
    ' unhook the items' PropertyChanged.
    AddHandler Me.CollectionChanged, AddressOf Me.Collection_Changed
  End Sub

  ''' <summary>
  ''' Eigener Konstruktor, der die benötigten Funktionen aufruft.
  ''' </summary>
  ''' <param name="list">Die Liste, die als Inhalt der Collection übernommen werden soll.</param>
  Public Sub New(list As IList(Of T))
    ' The cast selects the IEnumerable(Of T) base constructor for any IList.
    MyBase.New(DirectCast(list, IEnumerable(Of T)))
    AddHandler Me.CollectionChanged, AddressOf Me.Collection_Changed
    For Each itm In Me
      If itm IsNot Nothing Then AddHandler itm.PropertyChanged, AddressOf OnItem_PropertyChanged
    Next
  End Sub

  ''' <summary>
  ''' Eigener Konstruktor, der die benötigten Funktionen aufruft.
  ''' </summary>
  ''' <param name="collection">Enumerable, welches als Inhalt der Collection übernommen werden soll.</param>
  Public Sub New(collection As IEnumerable(Of T))
    MyBase.New(collection)
    AddHandler Me.CollectionChanged, AddressOf Me.Collection_Changed
    For Each itm In Me
      If itm IsNot Nothing Then AddHandler itm.PropertyChanged, AddressOf OnItem_PropertyChanged
    Next
  End Sub

  ''' <summary>
  ''' Meldet die PropertyChanged-Events der entfernten Elemente ab und die der hinzugefügten an.
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="ea"></param>
  Protected Sub Collection_Changed(sender As Object, ea As NotifyCollectionChangedEventArgs)
    ' Only its own events are handled, in case this handler is attached to another collection.
    If sender Is Me And ea IsNot Nothing Then
      'Before Events deregistrieren
      If ea.OldItems?.Count > 0 Then
        For Each itm In ea.OldItems
          If itm IsNot Nothing Then
            ' Items arrive as Object here, so the interface is checked again before casting.
            If GetType(INotifyPropertyChanged).IsAssignableFrom(itm.GetType) Then
              RemoveHandler DirectCast(itm, INotifyPropertyChanged).PropertyChanged, AddressOf OnItem_PropertyChanged
            End If
          End If
        Next
      End If
      'After Events registrieren
      If ea.NewItems?.Count > 0 Then
        For Each itm In ea.NewItems
          If itm IsNot Nothing Then
            If GetType(INotifyPropertyChanged).IsAssignableFrom(itm.GetType) Then
              AddHandler DirectCast(itm, INotifyPropertyChanged).PropertyChanged, AddressOf OnItem_PropertyChanged
            End If
          End If
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' Meldet vor dem Leeren die PropertyChanged-Events aller Elemente ab.
  ''' </summary>
  Protected Overrides Sub ClearItems()
    For Each itm In Me
      If itm IsNot Nothing Then RemoveHandler itm.PropertyChanged, AddressOf OnItem_PropertyChanged
    Next
    MyBase.ClearItems()
  End Sub

  ''' <summary>
  ''' Fängt PropertyChanged ab, um "Count" zu alarmieren.
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="ea"></param>
  Protected Sub OnItem_PropertyChanged(sender As Object, ea As PropertyChangedEventArgs)
    ' Any property change of any item is reported as a change of "Count", so bindings on the
    ' collection refresh. The sender and the property name are not passed on.
    OnPropertyChanged(New PropertyChangedEventArgs("Count"))
  End Sub

End Class
