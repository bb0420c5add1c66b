' Builds a runtime type once for each closed T. The type holds a T in a public field, exposes that
' field through IDecorator(Of T), and forwards the interfaces of T to it. CreateInstance wraps a
' given object in a new instance of that type.
Imports System.Reflection
Imports System.Reflection.Emit

Public MustInherit Class Decorator_Basic(Of T)
  Inherits Decorator_Base(Of T)

  Protected Shared decoratedtype As Type

  Protected Shared interfacelist As New List(Of Type)
  Protected Shared methodlist As New List(Of String)

  Shared Sub New()
    Debug.Print("shared new Decorator_Basic " + GetType(T).Name)

    'eigenes Interface hinzufügen und implementieren
    Dim decoratedname As String = GetType(Decorator_Basic(Of T)).Name + "_" + GetType(T).Name + "_" + Guid.NewGuid().ToString("N")
    Dim baseclass As Type = GetType(T)

    Dim tbm As TypeBuilder = mb.DefineType(decoratedname, TypeAttributes.Public)
    Dim fb As FieldBuilder = tbm.DefineField("_CoreObject", GetType(T), FieldAttributes.Public)

    'define interfaces
    AddDecoratorInterface(tbm, GetType(IDecorator(Of T)), fb, interfacelist)

    Dim interfaces As Type() = baseclass.GetInterfaces

    For Each myiface As Type In interfaces
      Debug.Print("  interface: " + myiface.Name)
      AddInterface(tbm, fb, myiface, baseclass, interfacelist, methodlist)
    Next

    'create type
    decoratedtype = tbm.CreateType
    Debug.Print("new type created")

  End Sub

  Public Shared Function CreateInstance(sourceObject As T) As IDecorator(Of T)

    Dim i As Object
    i = Activator.CreateInstance(decoratedtype)
    Dim dec As IDecorator(Of T) = i
    dec.CoreObject = sourceObject
    Return dec

  End Function


End Class
