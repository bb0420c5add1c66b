Namespace Drawing

    ''' <summary>
    ''' Different Area types 
    ''' </summary>
    ''' <remarks></remarks>
    <Flags()>
    Public Enum AttributeType
        None = 0
        ''' <summary>
        ''' 2 pts and a stroke
        ''' </summary>
        ''' <remarks></remarks>
        Line = 1
        ''' <summary>
        ''' multi pts and a fillstyle, and optional stroke
        ''' </summary>
        ''' <remarks></remarks>
        Area = 2

        ''' <summary>
        ''' A point and a font
        ''' </summary>
        ''' <remarks></remarks>
        Text = 4

        '' Charts Only
        ChartLine = 5
        ChartSymbol = 6


    End Enum

End Namespace
