' Maps type names during serialization: any name containing "LayerSet" maps to DataLayerSet in
' both directions, and other names on reading go to the library's default converter.
Imports Polenter.Serialization.Advanced.Serializing

Public Class DataLayerSetTypeNameConverter
    Implements ITypeNameConverter

    Private _defaultTypeNameConverter As New Polenter.Serialization.Advanced.TypeNameConverter

    Public Overridable Function ConvertToType(typeName As String) As Type Implements ITypeNameConverter.ConvertToType
        ' A Nothing typeName makes this test Nothing, which counts as false, so it reaches the
        ' default converter.
        If typeName?.Contains("LayerSet") Then
            Return GetType(DataLayerSet)
        Else
            Return _defaultTypeNameConverter.ConvertToType(typeName)
        End If
    End Function

    Public Overridable Function ConvertToTypeName(type As Type) As String Implements ITypeNameConverter.ConvertToTypeName
        If type?.FullName?.Contains("LayerSet") Then
            Return GetType(DataLayerSet).FullName
        Else
            ' Types without "LayerSet" in their full name, and Nothing, give Nothing instead of
            ' being passed to the default converter.
            Return Nothing
        End If
    End Function

End Class
