''' <summary>
''' Builds and caches a new runtime type once for each combination of the four type arguments, then
''' hands out instances of it as Tiface. The shared constructor defines one field per core type,
''' wires IDecorator over those fields, and adds every interface of each core type through
''' AddInterface before declaring Tiface and creating the type. CreateInstance only works after that
''' constructor has stored decoratedtype. The lists are shared per closed generic type, so each
''' combination builds its own type once.
''' </summary>
Public MustInherit Class Decorator_with_Interface(Of Tiface, Tcore As Class, Tcore2 As Class, Tcore3 As Class)
    Inherits Decorator_Base(Of Tcore)
    '#######################################
    ' fields of the new Class
    '#######################################
    Protected Shared decoratedtype As Type
    Protected Shared elementlist As New List(Of CoreElement)
    Protected Shared interfacelist As New List(Of Type)
    Protected Shared methodlist As New List(Of String)

    Shared Sub New()
        Debug.Print("shared new Decorator_with_Interface " + GetType(Tiface).Name + " , " + GetType(Tcore).Name + " , " + GetType(Tcore2).Name)

        ' Tiface must be an interface. Otherwise the throw fails type initialization, and every
        ' later use of this closed type throws TypeInitializationException.
        If Not GetType(Tiface).IsInterface Then
            Throw New InvalidOperationException
        End If


        '###########################################################################################################################
        ' create the new typebuilder
        '###########################################################################################################################

        '#######################################
        ' create TypeBuilder
        '#######################################
        Dim newname As String = GetType(Decorator_with_Interface(Of Tiface, Tcore, Tcore2, Tcore3)).Name + "_" + GetType(Tiface).Name + "_" + GetType(Tcore).Name + "_" + GetType(Tcore2).Name + "_" + GetType(Tcore3).Name + "_" + Guid.NewGuid().ToString("N")
        ' The Guid keeps the name unique in the module, because DefineType rejects a type name
        ' that is already defined there.
        Dim tbd As System.Reflection.Emit.TypeBuilder = mb.DefineType(newname, Reflection.TypeAttributes.Public)

        ' define elements
        elementlist.Add(New CoreElement(GetType(Tcore), "_CoreObject"))
        ' The list order fixes the field names: Tcore gets _CoreObject, Tcore2 gets _CoreObject2
        ' and Tcore3 gets _CoreObject3.
        elementlist.Add(New CoreElement(GetType(Tcore2), "_CoreObject2"))
        elementlist.Add(New CoreElement(GetType(Tcore3), "_CoreObject3"))

        For Each el In elementlist
            If CheckIfClassHasOnlyStaticInterfaces(el.typ) Then
                el.fb = tbd.DefineField(el.fieldname, el.typ, Reflection.FieldAttributes.PrivateScope)
            Else
                el.fb = tbd.DefineField(el.fieldname, el.typ, Reflection.FieldAttributes.Public)

            End If
        Next

        ' The builders are collected in elementlist order, which is the order
        ' AddDecoratorInterface receives them in.
        Dim fieldBuilders As New List(Of Reflection.Emit.FieldBuilder)
        For Each el In elementlist
            fieldBuilders.Add(el.fb)
        Next
        '#######################################
        ' create interface
        '#######################################
        AddDecoratorInterface(tbd, GetType(IDecorator(Of Tcore, Tcore2, Tcore3)), fieldBuilders, interfacelist)

        '###########################################################################################################################
        ' build the hash table with methods and fields
        '###########################################################################################################################
        Debug.Print("get and implement interfaces from elements")
        ' Every AddInterface call gets the same interfacelist and methodlist objects that
        ' AddDecoratorInterface also received.
        For Each el In elementlist

            Debug.Print("element: " & el.fieldname & " " & el.fb.Name)

            Dim t As Type = el.typ
            ' GetInterfaces also returns interfaces the core type inherits, so those are added
            ' too.
            Dim ints = t.GetInterfaces

            ' for every interface
            For Each this_interface In ints
                Debug.Print("  interface:  " & this_interface.Name)

                AddInterface(tbd, el.fb, this_interface, t, interfacelist, methodlist)
            Next

        Next
        ' for existing interface
        Debug.Print("  interface: " & GetType(Tiface).Name)
        ' Tiface is declared only after the core interfaces are added. CreateType then needs every
        ' Tiface member to be implemented by the methods emitted so far.
        tbd.AddInterfaceImplementation(GetType(Tiface))
        '###########################################################################################################################
        ' create type
        '###########################################################################################################################
        decoratedtype = tbd.CreateType()
        Debug.Print("new type created")

    End Sub

    Public Shared Function CreateInstance(ByVal sourceObject As Tcore, inobj2 As Tcore2, inobj3 As Tcore3) As Tiface


        ' No constructor is defined on the builder, so CreateType supplied a public parameterless
        ' one, which Activator uses here.
        Dim decorated = Activator.CreateInstance(decoratedtype)


        Dim dec = DirectCast(decorated, IDecorator(Of Tcore, Tcore2, Tcore3))
        dec.CoreObject = sourceObject
        dec.CoreObject2 = inobj2
        dec.CoreObject3 = inobj3
        ' The cast goes through Object because Tiface has no compile-time relation to the emitted
        ' type.
        Return DirectCast(DirectCast(decorated, Object), Tiface)


    End Function

End Class
