Namespace Safety

''' <summary>
''' Wanneer is de propagatie van een Ray klaar
''' </summary>
Public Class ASWayEndCondition
    ''' <summary>
    ''' Defaults: at most three reflections and a ray distance of 300.
    ''' </summary>
    Public Property ReflexionCount As Integer = 3
    Public Property RayDistance As Double = 300
    Public Property RayDiameterAt1Mm As Double = 0.003
    Public Property Dice As Boolean = False
End Class

End Namespace
