''' <summary>
''' Diskrete Funktion, deren Punkte Frequenzbändern mit festen Grenzen zugeordnet sind
''' </summary>
''' <remarks></remarks>
Public Interface IDiscreteFunctionOfDefinedBands_readonly

    ''' <summary>
    ''' Untere Grenze des Bandes
    ''' </summary>
    ''' <param name="index">Index des Bandes</param>
    ''' <returns>Untere Grenze des Bandes</returns>
    ''' <remarks></remarks>
    Function BandLowerEdge(ByVal index As Integer) As Double

    ''' <summary>
    ''' Obere Grenze des Bandes
    ''' </summary>
    ''' <param name="index">Index des Bandes</param>
    ''' <returns>Obere Grenze des Bandes</returns>
    ''' <remarks></remarks>
    Function BandUpperEdge(ByVal index As Integer) As Double

End Interface
