' Public fields carrying a control's name, type name, one value per data type, and its
' InputComponent.
Imports C1.Win.C1InputPanel

Public Class SenderInfo
    Public ControlName As String = ""
    Public Shorty As String
    Public ControlTypeName As String = ""
    Public dValue As Decimal = 0
    Public bValue As Boolean = False
    Public iValue As Integer = 0
    Public sValue As String = ""
    Public oValue As Object = Nothing
    Public Control As InputComponent
End Class
