Namespace WAV
Partial Public Class WavSignalViewer

    ''' <summary>
    ''' How the axes are scaled; the values are the index of the scaling option group (Scaling).
    ''' </summary>
    Private Enum Configuration
        Auto = 0
        Manual = 1
        Overall = 2
    End Enum

End Class
End Namespace
