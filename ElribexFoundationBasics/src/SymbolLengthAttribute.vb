' Validation attribute limiting an annotated string to at most 20 characters.
Imports System.ComponentModel.DataAnnotations

Public Class SymbolLengthAttribute
    Inherits StringLengthAttribute

    Sub New()
        MyBase.New(20)

    End Sub
End Class
