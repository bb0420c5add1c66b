''' <summary>
''' Attribut zum Festlegen von optischen Eigenschaften für die Präsentation in Projektmappen
''' </summary>
<AttributeUsage(AttributeTargets.Property, allowmultiple:=False, Inherited:=True)> _
Public Class CollapsableAttribute : Inherits Attribute

    Public ReadOnly Name As String
    Public ReadOnly Collapsed As Boolean?

    Sub New(Name As String, Optional collapsed As Boolean = False)
        Me.Name = Name
        Me.Collapsed = collapsed
    End Sub

End Class
