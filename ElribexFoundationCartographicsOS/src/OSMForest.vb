''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind Forest and classifies its wood value.
''' ForestLeafInfo tests substrings in order dec, con, mix and returns codes 2, 1, 3 with a German
''' label, else 0; "deciduous" gives 2, and a value containing both dec and mix still gives 2. A
''' missing value matches nothing and gives 0.
''' </summary>
Public Class OSMForest
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal ForestID As Long)
        MyBase.New(ForestID, Theme, map, OSMMapTheme.Forest)
    End Sub

    Public ReadOnly Property ForestLeafInfo As KeyValuePair(Of Integer, String)
        Get
            Dim RetVal As KeyValuePair(Of Integer, String)
            Dim Wood As String = GetValue("wood")
            If InStr(Wood, "dec") > 0 Then
                RetVal = New KeyValuePair(Of Integer, String)(2, "Laubwald")
            ElseIf InStr(Wood, "con") > 0 Then
                RetVal = New KeyValuePair(Of Integer, String)(1, "Nadelwald")
            ElseIf InStr(Wood, "mix") > 0 Then
                RetVal = New KeyValuePair(Of Integer, String)(3, "Mischwald")
            Else
                RetVal = New KeyValuePair(Of Integer, String)(0, "unbekannt")
            End If
            Return RetVal
        End Get
    End Property

End Class
