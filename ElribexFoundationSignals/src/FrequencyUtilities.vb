''' <summary>
''' Formats a frequency for display: below 10 with up to two decimals, exactly 1000 as "1k", above
''' 1000 in thousands with one decimal (1500 gives "1.5k"), and otherwise as a whole number.
''' </summary>
Public Class FrequencyUtilities
    Public Shared Function GetViewableStringFromDoublePrecisionFrequency(frequency As Double) As String

        If frequency < 10 Then
            Return frequency.ToString("#.##")
        Else
            If frequency = 1000 Then
                Return frequency.ToString("0,") & "k"
            Else
                If frequency > 1000 Then
                    Return (frequency / 1000).ToString("0.0") & "k"
                Else
                    Return frequency.ToString("0")
                End If
            End If

        End If

    End Function
End Class
