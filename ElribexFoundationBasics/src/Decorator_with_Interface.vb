' Two generic decorators each build a runtime type once for each closed set of type arguments. The
' type holds one or two core objects in fields and exposes them through IDecorator(Of Tcore) or
' IDecorator(Of Tcore, Tcore2). It forwards the interfaces of each core type to that core's field
' and declares Tiface as implemented. CreateInstance fills the core fields through the decorator
' interface and returns the object typed as Tiface. Each closed class has its own shared lists, so
' keys gathered for one combination do not affect another.
Imports System.Reflection
Imports System.Reflection.Emit
Public MustInherit Class Decorator_with_Interface(Of Tiface, Tcore As Class)
  Inherits Decorator_Base(Of Tcore)


  Protected Shared decoratedtype As Type
  Protected Shared elementlist As New List(Of CoreElement)
  Protected Shared interfacelist As New List(Of Type)
  Protected Shared methodlist As New List(Of String)

  Shared Sub New()

    Debug.Print("shared new Decorator_with_Interface " + GetType(Tiface).Name + " , " + GetType(Tcore).Name)

    ' Tiface must be an interface. Otherwise the shared constructor throws, and the first use of
    ' that closed class fails with a TypeInitializationException.
    If Not GetType(Tiface).IsInterface Then Throw New InvalidOperationException

    Dim decoratedname As String = GetType(Decorator_with_Interface(Of Tiface, Tcore)).Name + "_" + GetType(Tiface).Name + "_" + GetType(Tcore).Name + "_" + Guid.NewGuid().ToString("N")

    Dim tbm As TypeBuilder = Decorator_Base.mb.DefineType(decoratedname, TypeAttributes.Public)

    elementlist.Add(New CoreElement(GetType(Tcore), "_CoreObject"))

    ' Each field builder is stored back on its element, so the decorator properties and the
    ' forwarding below use the same field.
    For Each el As CoreElement In elementlist
      If CheckIfClassHasOnlyStaticInterfaces(el.typ) Then
        el.fb = tbm.DefineField(el.fieldname, el.typ, System.Reflection.FieldAttributes.PrivateScope)
      Else
        el.fb = tbm.DefineField(el.fieldname, el.typ, FieldAttributes.Public)
      End If
    Next

    Dim fb As New List(Of FieldBuilder)
    For Each el As CoreElement In elementlist
      fb.Add(el.fb)
    Next

    'define interfaces
    AddDecoratorInterface(tbm, GetType(IDecorator(Of Tcore)), fb, interfacelist)


    '---------- All classes have an interface defined in Tiface

    'implement interfaces of members
    For Each el As CoreElement In elementlist

      Dim typ As Type = el.typ
      Dim interfaces As Type() = typ.GetInterfaces

      For Each myiface As Type In interfaces
        Debug.Print("  interface:  " + myiface.Name)
        AddInterface(tbm, el.fb, myiface, typ, interfacelist, methodlist)
      Next

    Next
    Debug.Print("  interface: " + GetType(Tiface).Name)
    ' Tiface gets no emitted methods of its own. CreateType can only complete when every member
    ' Tiface requires, including members of interfaces it inherits, is already implemented by the
    ' methods built above.
    tbm.AddInterfaceImplementation(GetType(Tiface))

    'create type
    decoratedtype = tbm.CreateType
    Debug.Print("new type created")

  End Sub

  Public Overloads Shared Function CreateInstance(sourceObject As Tcore) As Tiface


    Dim i As Object
    i = Activator.CreateInstance(decoratedtype)

    ' The cast works because the built type implements IDecorator(Of Tcore). Setting CoreObject
    ' stores the object in _CoreObject through the emitted setter.
    Dim dec As IDecorator(Of Tcore) = i
    dec.CoreObject = sourceObject


    ' The same instance is returned as Tiface, which the built type declares.
    Dim idec As Tiface = i
    Return idec

  End Function

End Class

Public MustInherit Class Decorator_with_Interface(Of Tiface, Tcore As Class, Tcore2 As Class)
  Inherits Decorator_Base(Of Tcore)

  Protected Shared decoratedtype As Type
  Protected Shared elementlist As New List(Of CoreElement)
  Protected Shared interfacelist As New List(Of Type)
  Protected Shared methodlist As New List(Of String)

  Shared Sub New()
    Debug.Print("shared new Decorator_with_Interface " + GetType(Tiface).Name + " , " + GetType(Tcore).Name + " , " + GetType(Tcore2).Name)

    If Not GetType(Tiface).IsInterface Then Throw New InvalidOperationException

    Dim decoratedname As String = GetType(Decorator_with_Interface(Of Tiface, Tcore)).Name + "_" + GetType(Tiface).Name + "_" + GetType(Tcore).Name + "_" + GetType(Tcore2).Name

    Dim tbm As TypeBuilder = Decorator_Base.mb.DefineType(decoratedname, TypeAttributes.Public)

    elementlist.Add(New CoreElement(GetType(Tcore), "_CoreObject"))
    ' The second element gets field _CoreObject2, which the CoreObject2 property of IDecorator(Of
    ' Tcore, Tcore2) reads and writes.
    elementlist.Add(New CoreElement(GetType(Tcore2), "_CoreObject2"))

    For Each el As CoreElement In elementlist
      If CheckIfClassHasOnlyStaticInterfaces(el.typ) Then
        el.fb = tbm.DefineField(el.fieldname, el.typ, System.Reflection.FieldAttributes.PrivateScope)
      Else
        el.fb = tbm.DefineField(el.fieldname, el.typ, FieldAttributes.Public)
      End If
    Next

    Dim fb As New List(Of FieldBuilder)
    For Each el As CoreElement In elementlist
      fb.Add(el.fb)
    Next

    'define interfaces
    AddDecoratorInterface(tbm, GetType(IDecorator(Of Tcore, Tcore2)), fb, interfacelist)


    '---------- All classes have an interface defined in Tiface

    'implement interfaces of members
    Debug.Print("get and implement interfaces from elements")
    ' The interfaces of Tcore are handled before those of Tcore2, so a method that both types
    ' implement forwards to the first core object.
    For Each el As CoreElement In elementlist
      Debug.Print("element: " + el.fieldname + " " + el.fb.Name)
      Dim typ As Type = el.typ
      Dim interfaces As Type() = typ.GetInterfaces

      For Each myiface As Type In interfaces
        Debug.Print("  interface:  " + myiface.Name)
        AddInterface(tbm, el.fb, myiface, typ, interfacelist, methodlist)
      Next

    Next
    Debug.Print("  interface: " + GetType(Tiface).Name)
    tbm.AddInterfaceImplementation(GetType(Tiface))

    'create type
    decoratedtype = tbm.CreateType
    Debug.Print("new type created")

  End Sub

  Public Overloads Shared Function CreateInstance(sourceObject As Tcore, inobj2 As Tcore2) As Tiface


    Dim i As Object
    i = Activator.CreateInstance(decoratedtype)

    Dim dec As IDecorator(Of Tcore, Tcore2) = i
    dec.CoreObject = sourceObject
    dec.CoreObject2 = inobj2

    Dim idec As Tiface = i
    Return idec

  End Function

End Class
