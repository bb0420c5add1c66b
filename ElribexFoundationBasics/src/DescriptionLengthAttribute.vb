' Validation attribute limiting an annotated string to at most 70 characters.
Imports System.ComponentModel.DataAnnotations

Public Class DescriptionLengthAttribute
    Inherits StringLengthAttribute

    Sub New()
        MyBase.New(70)

    End Sub
End Class
