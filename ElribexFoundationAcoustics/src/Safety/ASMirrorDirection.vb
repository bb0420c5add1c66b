' Pairs a 3D unit direction vector with an integer order value.
Imports MathNet.Spatial.Euclidean

Namespace Safety
    Public Class ASMirrorDirection
        Public Direction As UnitVector3D = Nothing
        Public Property Order As Integer = 0
    End Class
End Namespace
