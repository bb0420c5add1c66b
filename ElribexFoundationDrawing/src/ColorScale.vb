''' <summary>
''' The colour scales ColorScales.GetColor knows. The values run from 0 without gaps, because
''' selection lists show them by index.
''' </summary>
Public Enum ColorScale
    NoiseRoseStandard
    NoiseRoseDetail
    Simple16
    WLOvershoot
    WLTr
    WLDeltaAt0
    WLClassifiedBin5
    WLDin
    WLRainbow
    Cmet
    GreenRedYellow8Colors
    SpectrumFromAlbersCI2000
End Enum
