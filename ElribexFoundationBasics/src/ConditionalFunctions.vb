''' <summary>
''' Mehrparametrige Funktionen, die je nach spezieller Auprägung
''' der Übergebenen Parameter eines durch die Funktion (zurück-)liefern.
''' </summary>
''' <remarks>
''' <img src="ConditionalFunctions.jpg"/>
''' </remarks>
Public Class ConditionalFunctions


    ''' <summary>
    ''' Liefert den ersten Paramenter einer Funktion zurück, der nicht Nothing (Null) ist
    ''' </summary>
    ''' <typeparam name="T">generischer Datentyp, der auch Nullable sein kann</typeparam>
    ''' <param name="arguments">durchsuchte Liste der Parameter auf Nichtnullwert</param>
    ''' <returns>erster Parameter, der nicht Null ist</returns>
    Public Shared Function Coalesce(Of T)(ByVal ParamArray arguments() As T) As T
        For Each Value In arguments
            If Value IsNot Nothing Then Return CType(Value, T)
        Next
        'If it gets to here, then all of the values 
        'contained in values[] are null.
        'In this case we return the default value for 
        'this datatype (null for reference types).
        Return Nothing
    End Function

End Class
