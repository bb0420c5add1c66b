' Validation attribute limiting an annotated string to at most 50 characters.
Imports System.ComponentModel.DataAnnotations

Public Class NameLengthAttribute
    Inherits StringLengthAttribute

    Sub New()
        MyBase.New(50)

    End Sub
End Class
