''' <summary>
''' Attribut zur Forderung eines Providers für eine Auswahlliste
''' </summary>
<AttributeUsage(AttributeTargets.Property, allowmultiple:=False, Inherited:=True)> _
    Public Class SelectionAttribute : Inherits Attribute

    Public ReadOnly _nullValueTextResource As String
    Public ReadOnly _providers As String()

    Sub New(ByVal nullValueTextResource As String, ByVal ParamArray providers As String())
        If Not providers Is Nothing AndAlso providers.Length > 0 Then
            _nullValueTextResource = nullValueTextResource
            _providers = providers
        End If
    End Sub

End Class


''' <summary>
''' Attribut zur Forderung an einen AttributeEditen einen speziellen Editor zu verwenden 
''' </summary>
<AttributeUsage(AttributeTargets.Property, allowmultiple:=False, Inherited:=True)> _
    Public Class CustomEditorRequiredAttribute : Inherits Attribute

End Class
