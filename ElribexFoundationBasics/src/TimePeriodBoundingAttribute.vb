''' <summary>
''' Marks a property, at most once and inherited by overrides, with the name of another property,
''' which is stored as BoundingProperty.
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)>
Public Class TimePeriodBoundingAttribute
  Inherits CustomEditorRequiredAttribute

  Public ReadOnly BoundingProperty As String


  Public Sub New(boundingProperty As String)
    Me.BoundingProperty = boundingProperty
  End Sub


End Class
