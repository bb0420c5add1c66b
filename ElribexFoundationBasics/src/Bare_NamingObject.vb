''' <summary>
''' Einfache Implementierung von INamed.
''' </summary>
''' <remarks></remarks>
Public Class Bare_NamingObject
  Implements INamed_readonly

  ''' <summary>
  ''' This field is public, so the name can still be changed despite the read-only Name property.
  ''' </summary>
  Public _name As String
  Public Sub New(iname As String)
    _name = iname
  End Sub

  ''' <summary>
  ''' Returns the name exactly as given to the constructor, including Nothing.
  ''' </summary>
  Public ReadOnly Property Name As String Implements INamed_readonly.Name
    Get
      Return _name
    End Get
  End Property

End Class
