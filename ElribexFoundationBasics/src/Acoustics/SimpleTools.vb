Namespace Acoustics

    Public MustInherit Class SimpleTools

        ''' <summary>
        ''' Calculates the speed of sound using the EC 1996 standard (ISO 226/2003)
        ''' </summary>
        ''' <param name="Temperature">Enviromental temperature in degrees Celcius</param>
        ''' <returns>c in m/s</returns>
        Public Shared Function GetSoundSpeedISO1996(Temperature As Double) As Double

            ' The temperature is converted to kelvin, and below -273.15 °C the result is NaN. For
            ' example, 20 °C gives 20.05 * 17.12, about 343.3 m/s.
            Dim a As Double = Math.Sqrt(Temperature + 273.15)

            Return 20.05 * a

        End Function

        Protected Sub New()

        End Sub
    End Class

End Namespace
