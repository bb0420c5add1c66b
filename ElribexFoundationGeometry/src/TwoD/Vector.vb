Namespace TwoD

Public Module Vector

    ''' <summary>
    ''' The norm is read once before writing, so passing the same object as both arguments
    ''' normalizes it in place. A zero vector is copied unchanged rather than throwing.
    ''' </summary>
    Public Sub GetNormalizedVector(in_vector As IVector, out_vector As IVector)
        Dim VectorNorm = in_vector.Norm()
        If VectorNorm <> 0.0 Then
            out_vector.x = in_vector.x / VectorNorm
            out_vector.y = in_vector.y / VectorNorm
        Else
            out_vector.x = in_vector.x
            out_vector.y = in_vector.y
        End If
    End Sub

    Public Sub Normalize(ByRef in_vector As IVector)
        'Only allowed for vectors with non-zero length
        'Norm is 0 if and only if the vector is (0,0) (see negative definiteness of norm)
        'Therefore Dividing with the Norm lengthens or shortens the vector
        'Errorhandling: Only length of the vector >0
        'Therefore for in_vector=(0,0) there is no solution, therefor no normalisation ist possible:
        'Teile Vektor durch Norm =0

        Dim VectorNorm As Double = in_vector.Norm()

        If VectorNorm <> 0.0 Then
            in_vector.x = in_vector.x / VectorNorm
            in_vector.y = in_vector.y / VectorNorm
        Else
            ' Unlike GetNormalizedVector, a zero vector raises an exception here instead of
            ' passing through.
            Throw New Exception("Teile Vektor durch Norm =0")
        End If

    End Sub

    Public Function GetSkalarProduct(Vector1 As IVector, Vector2 As IVector) As Double

        ' Same dot product as the Vector class operator *.
        Return Vector1.x * Vector2.x + Vector1.y * Vector2.y

    End Function

End Module

End Namespace
