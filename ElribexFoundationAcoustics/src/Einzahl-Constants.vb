Partial Public Class Einzahl
    Public Const TerzMin As Integer = -1
    Public Const TerzMax As Integer = 43
    Const ChannelCount = 50 'Anzahl Kanäle zum Speichern berechneter Filterwerte
    Const TerzenCount = 50 'Anzahl Kanäle für Terzmessungen
    Const TerzFilterCount = 150 'Anzahl Resonanz-Bandpass-Filter für Terzberechnung
    ''' <summary>
    ''' Averaging time constants in seconds for Slow and Fast.
    ''' </summary>
    Private Const TimeConstantSlow As Double = 1
    Private Const TimeConstantFast As Double = 0.125
    ''' <summary>
    ''' Multiples of the band centre frequency for the low, centre and high resonators; dn, dz and
    ''' dh are their Q values.
    ''' </summary>
    Private Const fn As Double = 0.90727
    Private Const dn As Double = 10
    Private Const fz As Double = 0.99387
    Private Const dz As Double = 5
    Private Const fh As Double = 1.09885
    Private Const dh As Double = 10
End Class
