' Creates a single dynamic assembly and module once, before the type's shared members are first
' used, and keeps the ModuleBuilder in mb so derived classes can emit types into it. The two
' checks return True when there is nothing to reject: a type with no interfaces, or an interface
' with no methods.
Imports System.Reflection
Imports System.Reflection.Emit

Public MustInherit Class Decorator_Base

    Protected Shared mb As ModuleBuilder

    Shared Sub New()
        Debug.Print("shared base new class Decorator")
        Dim asmName As New AssemblyName("DynamicDecoratorAssembly")
        Dim asmB = AppDomain.CurrentDomain.DefineDynamicAssembly(asmName, AssemblyBuilderAccess.RunAndSave)
        mb = asmB.DefineDynamicModule(asmName.Name, asmName.Name & ".dll")
    End Sub

    Protected Shared Function CheckIfClassHasOnlyStaticInterfaces(iclass As Type) As Boolean
        For Each iface As Type In iclass.GetInterfaces() 'teste nur auf interfaces
            If Not CheckIfInterfaceIsStatic(iface) Then Return False
        Next
        Return True
    End Function

    Protected Shared Function CheckIfInterfaceIsStatic(iface As Type) As Boolean
        For Each m As MethodInfo In iface.GetMethods
            If Not m.IsStatic Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Pairs a type with a field name; its FieldBuilder starts as Nothing.
    ''' </summary>
    Protected Class CoreElement
        Public typ As Type
        Public fieldname As String
        Public fb As FieldBuilder
        Public Sub New(ByVal intyp As Type, iname As String)
            typ = intyp
            fieldname = iname
            fb = Nothing
        End Sub
    End Class


End Class
