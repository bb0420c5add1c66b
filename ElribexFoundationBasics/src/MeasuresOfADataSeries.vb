''' <summary>
''' Plain holder of statistics for one data series. Callers fill the public fields; nothing is
''' computed here. Unset Double values stay NaN and counts stay 0.
''' </summary>
Public Class MeasuresOfADataSeries
    Inherits ccBaseClass

#Region "Meta-Konstrukte"

#Region "Standard-Percentile"

    ''' <summary>
    ''' Returns a new array on each call, so a caller can change it without affecting others.
    ''' Position k matches index k of the Percentile arrays.
    ''' </summary>
    Public Shared ReadOnly Property StandardPercentileValues As Integer()
        Get
            Return New Integer() {1, 5, 10, 20, 30, 50, 70, 80, 90, 95, 99}
        End Get
    End Property

    ''' <summary>
    ''' Must equal the length of StandardPercentileValues (11), because the percentile arrays below
    ''' are sized from it with upper bound Count - 1.
    ''' </summary>
    Public Shared ReadOnly Property StandardPercentileCount As Integer
        Get
            Return 11
        End Get
    End Property

#End Region

#End Region

#Region "Eigenschaften"

#Region "Allgemeine Daten"

    ''' <summary>
    ''' Missing-Data sind nicht im Datenset mitgezählt
    ''' </summary>
    Public MissingDataCount As Integer = 0

    ''' <summary>
    ''' Anzahl Datensätze, Count ... Wird in Enterprise ggf. von extern gesetzt.
    ''' </summary>
    Public DataCount As Integer = 0

    ''' <summary>
    ''' Arithmetisches Mittel
    ''' </summary>
    Public Average As Double = Double.NaN

#End Region

#Region "SummierbareWerte (Bins)"

    ''' <summary>
    ''' Wird bei den Bins verwendet
    ''' </summary>
    Public MinValue As Double = Double.NaN

    ''' <summary>
    ''' Wird bei den Bins verwendet
    ''' </summary>
    Public MaxValue As Double = Double.NaN

#End Region

#Region "Nicht-summierbare Werte"

    ''' <summary>
    ''' Like the other Double measures, this is NaN until set. The index fields default to 0, which
    ''' is also a valid index, so check the value fields to tell whether data is present.
    ''' </summary>
    Public Median As Double = Double.NaN

    ''' <summary>
    ''' Bei Sortierung des Datensatzes, der wert, welcher sowohl niedrigere wie auch höhere werte hat.
    ''' Oder das obere Mittelwert dazu. Dieser kann formal im Datensatz gar nicht vorkommen.
    ''' </summary>
    Public MedianGTIndex As Integer = 0

    ''' <summary>
    ''' Bei Sortierung des Datensatzes, der wert, welcher sowohl niedrigere wie auch höhere werte hat
    ''' Oder das obere Mittelwert dazu. Dieser kann formal im Datensatz gar nicht vorkommen.
    ''' </summary>
    Public MedianGT As Double = Double.NaN

    ''' <summary>
    ''' Bei Sortierung des Datensatzes, der wert, welcher nur niedrigere, aber keine höheren werte hat
    ''' Oder das untere Mittelwert dazu. Dieser kann formal im Datensatz gar nicht vorkommen.
    ''' </summary>
    Public MedianLTIndex As Integer = 0

    ''' <summary>
    ''' Bei Sortierung des Datensatzes, der wert, welcher nur niedrigere, aber keine höheren werte hat
    ''' Oder das untere Mittelwert dazu. Dieser kann formal im Datensatz gar nicht vorkommen.
    ''' </summary>
    Public MedianLT As Double = Double.NaN

    ''' <summary>
    ''' Perzentile
    ''' </summary>
    Public Percentile(StandardPercentileCount - 1) As Double

    ''' <summary>
    ''' Perzentile, aber Interpoliertes Perzentil gehört ins GT
    ''' </summary>
    Public PercentileGT(StandardPercentileCount - 1) As Double

    ''' <summary>
    ''' Perzentile, aber Interpoliertes Perzentil gehört ins LT
    ''' </summary>
    Public PercentileLT(StandardPercentileCount - 1) As Double

    ''' <summary>
    ''' Index der Datenreihe bei GT
    ''' </summary>
    Public PercentileGTIndex(StandardPercentileCount - 1) As Integer

    ''' <summary>
    ''' Index der Datenreihe bei LT
    ''' </summary>
    Public PercentileLTIndex(StandardPercentileCount - 1) As Integer

#End Region

#Region "Standardabweichung und Konfidenzintervall infr. der AVG"

    ''' <summary>
    ''' Standardabweichung (MW)!
    ''' </summary>
    Public StandardDeviation As Double = Double.NaN

    ''' <summary>
    ''' 90% Confidence-Interval Grenzen, jene, welche 10% (Tail) aus dem oberen Bereich abteilen. Nutzen AVG und Deviation
    ''' </summary>
    Public ConfidenceInterval10Percentupperbound As Double = Double.NaN

    ''' <summary>
    ''' 90% Confidence-Interval Grenzen, jene, welche 10% (Tail) aus dem unteren Bereich abteilen. Nutzen AVG und Deviation
    ''' </summary>
    Public ConfidenceInterval10PercentLowerBound As Double = Double.NaN

#End Region

#End Region

End Class
