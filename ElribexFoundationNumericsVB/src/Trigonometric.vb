Public Module Trigonometric

    ''' <summary>
    ''' The result lies in [-pi, pi]. Example: angle1 = 3 and angle2 = -3 give -6 + 2*pi, about
    ''' 0.283. Each loop pass removes one full turn.
    ''' </summary>
    Public Function Angle_Diff(ByVal angle1 As Double, ByVal angle2 As Double) As Double
        Dim tmp As Double = angle2 - angle1
        Do While tmp > Math.PI : tmp -= Math.PI * 2 : Loop
        Do While tmp < -Math.PI : tmp += Math.PI * 2 : Loop
        Return tmp
    End Function
    Public Function Angle_Diff_to_Horicontal(ByVal angle As Double) As Double
        'bestimmt die Differenz zwischen dem Winkel und der horicontalen Achse
        Dim tmp1 As Double = Angle_Diff(angle, 0)
        Dim tmp2 As Double = Angle_Diff(angle, Math.PI)
        ' Chooses whichever of 0 and pi is nearer, so the result lies within [-pi/2, pi/2].
        Return If(Math.Abs(tmp1) < Math.Abs(tmp2), tmp1, tmp2)
        '       tmp1         diff_to_horicontal     tmp2
    End Function
    Public Function Is_Pointing_Up(ByVal angle As Double) As Boolean
        'Teste ob der Winkel im oberen Halbkreis liegt
        Do While angle > Math.PI : angle -= Math.PI * 2 : Loop
        Do While angle < -Math.PI : angle += Math.PI * 2 : Loop
        ' Exactly 0 counts as not up; exactly pi is left as it is and counts as up.
        Return angle > 0
    End Function
    Public Function Is_Pointing_Right(ByVal angle As Double) As Boolean
        Do While angle > Math.PI : angle -= Math.PI * 2 : Loop
        Do While angle < -Math.PI : angle += Math.PI * 2 : Loop
        ' Exactly +pi/2 and -pi/2 both count as right.
        If angle > Math.PI / 2 Then Return False
        If angle < -Math.PI / 2 Then Return False
        Return True
    End Function
    Public Sub Bring_Angle_into_Range(ByRef angle As Double)
        'Bringt einen Winkel auf den Bereich -pi bis pi
        Do While angle > Math.PI : angle = angle - Math.PI * 2 : Loop
        Do While angle < -Math.PI : angle = angle + Math.PI * 2 : Loop
    End Sub
    Public Function Coordinate_to_Orientation(x As Double, y As Double) As Double
        'gibt eine Orientierung bezogen auf die horizontale Achse von -Pi bis +Pi zurück
        If x = 0 Then
            ' When x is 0, positive y returns pi/2, negative y returns -pi/2 and the origin returns pi.
            Return If(y > 0, Math.PI / 2, If(y < 0, -Math.PI / 2, Math.PI))
        Else
            Dim tmp As Double = Math.Atan(y / x)
            ' Atan covers only (-pi/2, pi/2). Adding pi moves negative-x points into the left half
            ' before wrapping.
            If x < 0 Then tmp += Math.PI
            Bring_Angle_into_Range(tmp)
            Return tmp
        End If
    End Function
End Module
