' Holds one mirror-image point, its reflection order and the name of the reflector that produced
' it.
Imports Elribex.Foundation.Numerics
Imports MathNet.Spatial.Euclidean

Namespace Safety

    ''' <summary>
    '''     鉴定法镜像声源
    ''' </summary>
    Public Class ASMirrorSource
        Property Point As Point3D = Point3D.Origin
        Property Order As Integer = 0
        Property Name As String = ""
    End Class

End Namespace
