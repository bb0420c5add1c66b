Namespace Peano

    ''' <summary>
    '''   <para xml:lang="de">
    ''' Genauigkeitsstufen sind auf zwei reduziert für...
    ''' </para>
    '''   <para xml:lang="en">
    ''' Precision-levels are reduced to the tow...
    ''' </para>
    ''' </summary>
    Public Enum PrecisionOfPeano
        ''' <summary>
        ''' Each value n stands for 1000 m × 2^n, as the names show: -3 gives 125 m and 8 gives
        ''' 256000 m, so a step of one doubles or halves the precision.
        ''' </summary>
        P0_06103515625m = -14
        P0_1220703125m = -13
        P0_244140625m = -12
        P0_48828125m = -11
        P0_9765625m = -10
        P1_953125m = -9
        P3_90625m = -8
        P7_8125m = -7
        P15_625m = -6
        P31_25m = -5
        P62_5m = -4
        P125m = -3
        P250m = -2
        P500m = -1
        P1000m = 0
        P2000m = 1
        P4000m = 2
        P8000m = 3
        P16000m = 4
        P32000m = 5
        P64000m = 6
        P128000m = 7
        P256000m = 8
    End Enum
End Namespace
