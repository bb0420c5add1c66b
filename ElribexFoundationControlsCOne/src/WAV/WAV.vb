' Channel selector enums. In each, none comes first, with value 0.
Namespace WAV

    Public Enum WavChannel
        none
        WavCH1
        WavCH2
    End Enum

    Public Enum OscarChannel
        none
        CH1
        CH2
        CH3
        CH4
    End Enum

End Namespace
