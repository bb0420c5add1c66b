' Shared helpers that fill a TypeBuilder with forwarding code for the generic decorators.
' AddDecoratorInterface gives the built type the properties of a decorator interface. Each of
' these properties reads or writes a field whose name is the property name with a leading
' underscore. AddInterface makes the built type implement one interface of a wrapped type by
' emitting one method per interface method, which calls that method on the object held in a given
' field. Callers pass an interface list and a method-key list that they keep for one built type,
' so a repeated method is emitted only once.
Imports System.Reflection
Imports System.Reflection.Emit

Public MustInherit Class Decorator_Base(Of T)
  Inherits Decorator_Base

  Shared Sub New()
    Debug.Print("shared new Decorator base " + GetType(T).Name)


  End Sub


  ''' <summary>
  ''' Wraps the single field in a list and calls the list overload, so that field's name must be an
  ''' underscore plus each property name.
  ''' </summary>
  Protected Shared Function AddDecoratorInterface(tb As TypeBuilder, iface As Type, elementfield As FieldBuilder, interfacelist As List(Of Type)) As Boolean

    Dim elementlist As New List(Of FieldBuilder)
    elementlist.Add(elementfield)
    Return AddDecoratorInterface(tb, iface, elementlist, interfacelist)


  End Function

  ''' <summary>
  ''' Throws NotImplementedException when a property has no field named "_" plus its name (property
  ''' CoreObject needs field _CoreObject), or when a readable property takes index parameters.
  ''' </summary>
  Protected Shared Function AddDecoratorInterface(tb As TypeBuilder, ifacebase As Type, elementfields As List(Of FieldBuilder), interfacelist As List(Of Type)) As Boolean

    Dim ifaceall As New List(Of Type)

    ' GetProperties on an interface returns only the properties it declares itself, so the
    ' inherited interfaces are walked as well, with the base interface itself last.
    ifaceall.AddRange(ifacebase.GetInterfaces)
    ifaceall.Add(ifacebase)


    For Each iface As Type In ifaceall

      Debug.Print("  interface: " + iface.Name)

      tb.AddInterfaceImplementation(iface)
      interfacelist.Add(iface)

      Dim pr As PropertyInfo() = iface.GetProperties
      For Each pp As PropertyInfo In pr

        Debug.Print("    property: " + pp.Name)

        Dim pname As String = "_" + pp.Name
        Dim elementfield As FieldBuilder = Nothing
        For Each fb As FieldBuilder In elementfields
          If pname = fb.Name Then elementfield = fb : Debug.Print("elementfield: " + elementfield.Name)
        Next

        If elementfield Is Nothing Then Throw New NotImplementedException

        Dim pb As PropertyBuilder = tb.DefineProperty(pp.Name, pp.Attributes, pp.PropertyType, Nothing)

        If pp.CanRead Then

          Dim pagetter As MethodInfo = pp.GetGetMethod
          Dim pargetter As ParameterInfo() = pagetter.GetParameters
          If pargetter.Length > 0 Then Throw New NotImplementedException

          ' Family Or FamANDAssem sets the access bits to 4 Or 2 = 6, which is the value of
          ' Public, so the getter is public virtual. No override is defined, so the runtime pairs
          ' it with the interface accessor by name and signature; that is why it reuses the
          ' accessor's name.
          Dim pg As MethodBuilder = tb.DefineMethod(pagetter.Name, MethodAttributes.Family Or MethodAttributes.Virtual Or MethodAttributes.FamANDAssem,
                                                    pagetter.ReturnType, Type.EmptyTypes)
          Dim pgil As ILGenerator = pg.GetILGenerator

          pgil.Emit(OpCodes.Ldarg_0)
          pgil.Emit(OpCodes.Ldfld, elementfield)
          pgil.Emit(OpCodes.Ret)

          pb.SetGetMethod(pg)
        End If

        If pp.CanWrite Then
          Dim pssetter As MethodInfo = pp.GetSetMethod
          Dim parsetter As ParameterInfo() = pssetter.GetParameters
          ' The setter also keeps the interface setter's name so it matches the same way, and it
          ' takes one argument of the property type; VtableLayoutMask has the same bit as NewSlot.
          Dim ps As MethodBuilder = tb.DefineMethod(pssetter.Name, MethodAttributes.FamANDAssem Or MethodAttributes.Family Or MethodAttributes.Final Or MethodAttributes.Virtual Or MethodAttributes.CheckAccessOnOverride Or MethodAttributes.VtableLayoutMask Or MethodAttributes.SpecialName,
                                                    pssetter.ReturnType, {pp.PropertyType})
          Dim psil As ILGenerator = ps.GetILGenerator

          psil.Emit(OpCodes.Ldarg_0)
          psil.Emit(OpCodes.Ldarg_1)
          psil.Emit(OpCodes.Stfld, elementfield)
          psil.Emit(OpCodes.Ret)

          pb.SetSetMethod(ps)

        End If


      Next


    Next


    Return True


  End Function

  ''' <summary>
  ''' elementfield must hold an object of membertype, and membertype has to implement iface for the
  ''' interface map in CheckImplementation. Interfaces whose names contain IDeepCloneable or IClone
  ''' are refused.
  ''' </summary>
  Protected Shared Function AddInterface(tb As TypeBuilder, elementfield As FieldBuilder, iface As Type, membertype As Type, interfacelist As List(Of Type), methodlist As List(Of String)) As Boolean

    If iface.Name.Contains("IDeepCloneable") Or iface.Name.Contains("IClone") Then Throw New NotImplementedException

    If interfacelist.Contains(iface) Then
      Debug.Print("interface already implemented: " + iface.Name)
      Return True
    End If

    tb.AddInterfaceImplementation(iface)

    'properties of interface
    Dim pr As PropertyInfo() = iface.GetProperties
    For Each pp As PropertyInfo In pr
      Debug.Print("    properties: " + pp.Name)
      Dim pb As PropertyBuilder = tb.DefineProperty(pp.Name, pp.Attributes, pp.PropertyType, Nothing)

    Next

    'methods of interface
    Dim mi As MethodInfo() = iface.GetMethods
    For Each m As MethodInfo In mi

      ' The key holds the closed interface name and the full signature, so overloads and closed
      ' versions of one generic interface each give their own key.
      Dim mname As String = iface.ToString + "." + m.Name
      Dim mkey As String = iface.ToString + "." + m.ToString

      Debug.Print("    method: " + mname)

      ' The key list is shared across every call for one built type. When two elements bring the
      ' same interface, the first supplies the forwarding methods and later ones add none.
      If methodlist.Contains(mkey) Then
        Debug.Print("      method already implemented")
        Continue For
      Else
        methodlist.Add(mkey)
      End If

      'find methodinfo on membertype
      Dim paraminfo As ParameterInfo() = m.GetParameters
      Dim paramtype As Type()
      If paraminfo.Length = 0 Then
        paramtype = Type.EmptyTypes
      Else
        ReDim paramtype(paraminfo.Length - 1)
        For loopi As Integer = 0 To paraminfo.Length - 1
          paramtype(loopi) = paraminfo(loopi).ParameterType
        Next
      End If

      ' The interface prefix in the name keeps equal method names from different interfaces apart.
      ' DefineMethodOverride below ties the method to its interface slot.
      Dim mb As MethodBuilder = tb.DefineMethod(mname,
                                                MethodAttributes.Family Or MethodAttributes.Virtual Or MethodAttributes.FamANDAssem,
                                                m.CallingConvention, m.ReturnType, paramtype)

      ' The found target only serves as a check; the emitted call goes through the interface
      ' method m.
      Dim imethod As MethodInfo = CheckImplementation(m, membertype, iface)

      If imethod Is Nothing Then Throw New NotImplementedException


      Dim il As ILGenerator = mb.GetILGenerator
      il.Emit(OpCodes.Ldarg_0)
      il.Emit(OpCodes.Ldfld, elementfield)
      ' Pushes arguments 1 to n after the field value. For a method with two parameters this emits
      ' Ldarg 1 and Ldarg 2, so callvirt receives the wrapped object followed by both arguments.
      For ilconti As Int16 = 1 To paramtype.Length
        il.Emit(OpCodes.Ldarg, ilconti)
      Next
      il.Emit(OpCodes.Callvirt, m)
      il.Emit(OpCodes.Ret)


      tb.DefineMethodOverride(mb, m)

    Next


    Return True

  End Function

  ''' <summary>
  ''' Finds checkmethod's position in the interface map of membertype and returns the class method
  ''' at that same position, or Nothing when it is not listed.
  ''' </summary>
  Private Shared Function CheckImplementation(checkmethod As MethodInfo, membertype As Type, iface As Type) As MethodInfo

    Dim im As InterfaceMapping = membertype.GetInterfaceMap(iface)

    For interfaceconti As Integer = 0 To im.InterfaceMethods.Length - 1
      If im.InterfaceMethods(interfaceconti) = checkmethod Then
        Debug.Print("    found: " + checkmethod.Name + " -> " + im.TargetMethods(interfaceconti).Name)
        Return im.TargetMethods(interfaceconti)
      End If
    Next

    Return Nothing

  End Function

End Class
