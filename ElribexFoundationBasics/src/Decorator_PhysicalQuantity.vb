' Builds a runtime type once for each closed T and QuantityType, holding a core T and a
' QuantityType object in public fields. IDecorator(Of T) reads and writes the core field, the
' interfaces of T forward to the core object, and those of QuantityType forward to the quantity
' object. A method key already used for T is not emitted again for the quantity object.
Imports System.Reflection
Imports System.Reflection.Emit

Imports Elribex.Foundation.Basics.PhysicalQuantities

Public MustInherit Class Decorator_PhysicalQuantity(Of T, QuantityType As PhysicalQuantity)
  Inherits Decorator_Base(Of T)

  Protected Shared decoratedtype As Type

  Protected Shared interfacelist As New List(Of Type)
  Protected Shared methodlist As New List(Of String)

  Shared Sub New()
    Debug.Print("shared new Decorator_PhysicalQuantity " + GetType(T).Name + " , " + GetType(QuantityType).Name)

    'eigenes Interface hinzufügen und implementieren
    Dim decoratedname As String = GetType(Decorator_PhysicalQuantity(Of T, QuantityType)).Name + "_" + GetType(T).Name + "_" + GetType(QuantityType).Name + "_" + Guid.NewGuid().ToString("N")
    Dim baseclass As Type = GetType(T)

    Dim tbm As TypeBuilder = mb.DefineType(decoratedname, TypeAttributes.Public)
    Dim fb As FieldBuilder = tbm.DefineField("_CoreObject", GetType(T), FieldAttributes.Public)
    ' This field is not offered to AddDecoratorInterface, so it is reached only through the
    ' forwarded quantity interfaces and by reflection.
    Dim qfb As FieldBuilder = tbm.DefineField("_quantitytypeObject", GetType(QuantityType), FieldAttributes.Public)

    'define interfaces
    AddDecoratorInterface(tbm, GetType(IDecorator(Of T)), fb, interfacelist)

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

    'create type
    decoratedtype = tbm.CreateType
    Debug.Print("new type created")


  End Sub

  ''' <summary>
  ''' The core object is assigned through the interface property. The quantity object is
  ''' created here and assigned to its field.
  ''' </summary>
  Public Shared Function CreateInstance(sourceObject As T) As IDecorator(Of T)

    'create instance and assign object
    Dim i As Object
    i = Activator.CreateInstance(decoratedtype)
    Dim dec As IDecorator(Of T) = i
    dec.CoreObject = sourceObject
    ' GetField with no flags finds the field because it was defined public. Each instance gets a
    ' new QuantityType object from its parameterless constructor.
    decoratedtype.GetField("_quantitytypeObject").SetValue(i, Activator.CreateInstance(GetType(QuantityType)))
    Return dec


  End Function


End Class
