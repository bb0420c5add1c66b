' Builds a runtime type once for each closed T and QuantityType, with three public fields: the
' core T, a QuantityType object and a Bare_NamingObject. The core and naming fields back the
' properties of IDecorator_Named(Of T). The interfaces of T, then of QuantityType, then of
' Bare_NamingObject are forwarded to their own fields. Because the method keys are shared, a
' method reached through more than one of them forwards to the one handled first.
Imports System.Reflection
Imports System.Reflection.Emit

Imports Elribex.Foundation.Basics.PhysicalQuantities

Public MustInherit Class Decorator_NamedPhysicalQuantity(Of T, QuantityType As PhysicalQuantity)
  Inherits Decorator_Base(Of T)

  Protected Shared decoratedtype As Type
  Protected Shared interfacelist As New List(Of Type)
  Protected Shared methodlist As New List(Of String)
  Shared Sub New()
    Debug.Print("shared new Decorator_PhysicalQuantity " + GetType(T).Name + " , " + GetType(QuantityType).Name)

    'eigenes Interface hinzufügen und implementieren
    Dim decoratedname As String = GetType(Decorator_NamedPhysicalQuantity(Of T, QuantityType)).Name + "_" + GetType(T).Name + "_" + GetType(QuantityType).Name + "_" + Guid.NewGuid().ToString("N")
    Dim baseclass As Type = GetType(T)

    Dim tbm As TypeBuilder = mb.DefineType(decoratedname, TypeAttributes.Public)
    Dim fb As FieldBuilder = tbm.DefineField("_CoreObject", GetType(T), FieldAttributes.Public)
    Dim qfb As FieldBuilder = tbm.DefineField("_quantitytypeObject", GetType(QuantityType), FieldAttributes.Public)
    Dim inobj As FieldBuilder = tbm.DefineField("_NamingObject", GetType(Bare_NamingObject), FieldAttributes.Public)

    ' Only these two fields are offered to the decorator interface, so each of its properties must
    ' match one of them, such as CoreObject for _CoreObject or NamingObject for _NamingObject.
    Dim fielduand As New List(Of FieldBuilder)
    fielduand.Add(fb)
    fielduand.Add(inobj)

    'define interfaces

    AddDecoratorInterface(tbm, GetType(IDecorator_Named(Of T)), fielduand, interfacelist)

    Dim interfaces As Type() = baseclass.GetInterfaces

    For Each myiface As Type In interfaces
      Debug.Print("  interface: " + myiface.Name)
      AddInterface(tbm, fb, myiface, baseclass, interfacelist, methodlist)
    Next

    Dim interfaces2 As Type() = GetType(QuantityType).GetInterfaces

    For Each myiface As Type In interfaces2
      Debug.Print("  interface: " + myiface.Name)
      AddInterface(tbm, qfb, myiface, GetType(QuantityType), interfacelist, methodlist)
    Next

    Dim interfacesnamed As Type() = GetType(Bare_NamingObject).GetInterfaces
    For Each myiface As Type In interfacesnamed
      Debug.Print("  interface: " + myiface.Name)
      AddInterface(tbm, inobj, myiface, GetType(Bare_NamingObject), interfacelist, methodlist)
    Next

    'create type
    decoratedtype = tbm.CreateType
    Debug.Print("new type created")


  End Sub

  ''' <summary>
  ''' Core and naming objects are assigned after construction, through the interface properties.
  ''' The quantity object is created here and assigned to its field.
  ''' </summary>
  Public Shared Function CreateInstance(sourceObject As T, inobj2 As Bare_NamingObject) As IDecorator_Named(Of T)

    'create instance and assign object
    Dim i As Object
    i = Activator.CreateInstance(decoratedtype)
    Dim dec As IDecorator_Named(Of T) = i
    dec.CoreObject = sourceObject
    dec.NamingObject = inobj2
    ' GetField with no flags finds this field because it was defined public. Each instance gets
    ' its own object from QuantityType's parameterless constructor.
    decoratedtype.GetField("_quantitytypeObject").SetValue(i, Activator.CreateInstance(GetType(QuantityType)))

    Return dec


  End Function


End Class
