Namespace Editors

''' <summary>
''' The known colour next to a colour.
''' </summary>
Friend Module NearestKnownColor

    ''' <summary>
    ''' The named (non-system) known colour with the least squared RGB distance to Color; alpha is
    ''' not compared.
    ''' </summary>
    Public Function GetNearestKnownColor(Color As Color) As Color
        Dim Best As Color = Color.Black
        Dim BestDistance As Integer = Integer.MaxValue
        For Each KC As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim C As Color = Color.FromKnownColor(KC)
            If C.IsSystemColor OrElse C.A < 255 Then Continue For
            Dim Distance As Integer = (CInt(C.R) - Color.R) ^ 2 + (CInt(C.G) - Color.G) ^ 2 + (CInt(C.B) - Color.B) ^ 2
            If Distance < BestDistance Then Best = C : BestDistance = Distance
        Next
        Return Best
    End Function

End Module
End Namespace
