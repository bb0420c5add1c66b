' Helper modules for 3D values that work only through the IPoint, IVector and IPoint_and_Vector
' interfaces. They provide dot products, point distance, scaling and translation forwarded to the
' interface members, a finiteness check, and two normalization routines that differ on a
' zero-length input: one copies it and the other throws. The structures' own IsValid methods call
' into Point_and_Vector.IsValid.
Namespace ThreeD

    Public Module Functions_in_3D

        ''' <summary>
        ''' Sum of the component products, e.g. (1,2,3) and (4,5,6) give 4 + 10 + 18 = 32.
        ''' </summary>
        Public Function GetScalarProduct(v1 As IPoint_and_Vector_readonly, v2 As IPoint_and_Vector_readonly) As Double

            Return v1.x * v2.x +
                   v1.y * v2.y +
                   v1.z * v2.z

        End Function

    End Module


    Public Module Point

        ''' <summary>
        ''' Delegates to the implementation's GetPointDistance; for Struct.Point that is the length
        ''' of P0 minus P1.
        ''' </summary>
        Public Function GetDistanceBetweenPoints(ByVal P0 As IPoint, ByVal P1 As IPoint) As Double
            Return P0.GetPointDistance(P1)
        End Function


        Public Function GetAngleRePoint(p1 As IPoint, p2 As IPoint) As Double

            Throw New Exception

        End Function


        ''' <summary>
        ''' Forwards to IPoint.Scale; Struct.Point multiplies each of its three coordinates by the
        ''' factor.
        ''' </summary>
        Public Sub ScalePoint(ByRef Point As IPoint, ScaleFactor As Double)
            Point.Scale(ScaleFactor)
        End Sub


        Public Sub TranlatePoint(ByRef Point As IPoint, Translation As IVector)
            Point.Translate(Translation)
        End Sub


    End Module


    Public Module Point_and_Vector

        ''' <summary>
        ''' False as soon as any component is NaN or ±Infinity, as left behind for example by
        ''' dividing a nonzero coordinate by zero.
        ''' </summary>
        Public Function IsValid(pv As IPoint_and_Vector) As Boolean
            Dim ret As Boolean = True
            If (Double.IsInfinity(pv.x)) OrElse
                     (Double.IsInfinity(pv.y)) OrElse
                     (Double.IsInfinity(pv.z)) OrElse
                     (Double.IsNaN(pv.x)) OrElse
                     (Double.IsNaN(pv.y)) OrElse
                     (Double.IsNaN(pv.z)) Then
                ret = False
            End If
            Return ret
        End Function

    End Module


    Public Module Vector

        ''' <summary>
        ''' Writes input divided by its norm into out_vector, e.g. (3,4,0) gives (0.6,0.8,0); a
        ''' zero-length input is copied unchanged instead of producing NaN.
        ''' </summary>
        Public Sub GetNormalizedVector(in_vector As IVector, out_vector As IVector)

            Dim al As Double

            al = in_vector.Norm

            If al <> 0 Then
                out_vector.x = in_vector.x / al
                out_vector.y = in_vector.y / al
                out_vector.z = in_vector.z / al
            Else
                out_vector.x = in_vector.x
                out_vector.y = in_vector.y
                out_vector.z = in_vector.z
            End If

        End Sub


        ''' <summary>
        ''' In-place counterpart of GetNormalizedVector; it throws on a zero norm instead of leaving
        ''' the vector as it is.
        ''' </summary>
        Public Sub Normalize(ByRef in_vector As IVector)

            Dim al As Double
            al = in_vector.Norm

            If al <> 0 Then
                in_vector.x /= al
                in_vector.y /= al
                in_vector.z /= al
            Else
                Throw New Exception("Teile Vektor durch Norm =0")
            End If

        End Sub


        ''' <summary>
        ''' Same formula as GetScalarProduct, with the arguments restricted to IVector.
        ''' </summary>
        Public Function GetSkalarProduct(Vector1 As IVector, Vector2 As IVector) As Double

            Return Vector1.x * Vector2.x +
                   Vector1.y * Vector2.y +
                   Vector1.z * Vector2.z

        End Function

    End Module


End Namespace
