' Holds fixed contact details as shared read-only strings and builds two combined texts from them:
' a one-line address and a multi-line contact block.
Namespace Company
  Public NotInheritable Class Contact
    ''' <summary>Vor und Nachname</summary>
    Public Shared ReadOnly Name As String = "Nordlicht Beratung GmbH"
    Public Shared ReadOnly ShortName As String = "Nordlicht"
    ''' <summary>
    ''' Shared initializers run in declaration order, so Name, Street, Postcode, City, Telephone,
    ''' Fax, Email and WebUrl must stay above Address and ContactDataFull; moved below them, they
    ''' would still be Nothing when the combined texts are built, and those parts would come out
    ''' empty.
    ''' </summary>
    Public Shared ReadOnly Street As String = "Musterweg 12"
    Public Shared ReadOnly City As String = "Musterstadt"
    Public Shared ReadOnly Postcode As String = "12345"
    Public Shared ReadOnly Telephone As String = "(+49) (1234) 567890 0"
    Public Shared ReadOnly Fax As String = "(+49) (1234) 567890 11"
    Public Shared ReadOnly Email As String = "kontakt@nordlicht.example"
    Public Shared ReadOnly WebUrl As String = "www.nordlicht.example"
    ''' <summary>Straße + Postleitzahl + Ort</summary>
    Public Shared ReadOnly Address As String = Street & ", " & Postcode & " " & City
    ''' <summary>Name + Straße + Ort + Telefon + Fax + E-Mail + Homepage</summary>
    Public Shared ReadOnly ContactDataFull As String = Name & vbCrLf & _
                                                       Street & vbCrLf & _
                                                       Postcode & " " & City & vbCrLf & vbCrLf & _
                                                       "Tel: " & Telephone & vbCrLf & _
                                                       "Fax: " & Fax & vbCrLf & _
                                                       "E-Mail: " & Email & vbCrLf & _
                                                       WebUrl

    ''' <summary>
    ''' The private constructor, together with NotInheritable, means no instance or subclass can
    ''' exist, so members are only read through the class name.
    ''' </summary>
    Private Sub New()
    End Sub
  End Class
End Namespace
