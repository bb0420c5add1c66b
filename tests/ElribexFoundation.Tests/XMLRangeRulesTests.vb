Imports Elribex.Foundation.XML
Imports Xunit

Public Class XMLRangeRulesTests

    Private Shared Function Range(includeMin As Boolean, includeMax As Boolean) As XMLRangeRestrictedValue(Of Double, Double, Double, XMLRangeBoundsRules)
        Dim rule As New XMLRangeBoundsRules With {.IncludeMin = includeMin, .IncludeMax = includeMax}
        ' Every value made by this helper is bounded by 1.0 and 5.0. Only the inclusion of each
        ' bound changes.
        Return New XMLRangeRestrictedValue(Of Double, Double, Double, XMLRangeBoundsRules)(1.0, 5.0, rule)
    End Function

    <Fact>
    Public Sub ValueInsideRangeIsStored()
        Dim r = Range(False, False)
        r.Value = 3.0
        Assert.Equal(3.0, r.Value)
    End Sub

    ''' <summary>
    ''' A rejected value reads back as 0.0, the Double default, because no earlier value was
    ''' accepted. This covers an excluded bound on either side and values outside the range.
    ''' </summary>
    <Theory>
    <InlineData(True, True, 1.0, 1.0)>
    <InlineData(False, True, 1.0, 0.0)>
    <InlineData(True, True, 5.0, 5.0)>
    <InlineData(True, False, 5.0, 0.0)>
    <InlineData(True, True, 5.5, 0.0)>
    <InlineData(True, True, 0.5, 0.0)>
    Public Sub BoundsFollowTheRule(includeMin As Boolean, includeMax As Boolean, value As Double, expected As Double)
        Dim r = Range(includeMin, includeMax)
        r.Value = value
        Assert.Equal(expected, r.Value)
    End Sub

    <Fact>
    Public Sub RejectedValueKeepsTheLastAcceptedOne()
        Dim r = Range(True, True)
        r.Value = 2.0
        ' 7.0 lies above 5.0, so it is rejected and 2.0 stays.
        r.Value = 7.0
        Assert.Equal(2.0, r.Value)
    End Sub

    <Fact>
    Public Sub StringsCompareAndUnsupportedTypesAreNeverStored()
        Dim rule As New XMLRangeBoundsRules With {.IncludeMin = True, .IncludeMax = True}
        Dim s As New XMLRangeRestrictedValue(Of String, String, String, XMLRangeBoundsRules)("b", "d", rule)
        ' "c" lies between "b" and "d" and is stored. "e" lies beyond "d" and is rejected.
        s.Value = "c"
        Assert.Equal("c", s.Value)
        s.Value = "e"
        Assert.Equal("c", s.Value)
        Dim d As New XMLRangeRestrictedValue(Of Date, Date, Date, XMLRangeBoundsRules)(#1/1/2000#, #1/1/2030#, rule)
        ' A date inside the range still reads back as Date.MinValue, so Date values are not stored
        ' at all.
        d.Value = #1/1/2010#
        Assert.Equal(Date.MinValue, d.Value)
    End Sub

    <Fact>
    Public Sub NumbersAreReadWithTheXmlCulture()
        Dim doc As New System.Xml.XmlDocument()
        doc.LoadXml("<v>1.5</v>")
        ' The thread culture is restored in Finally, so later code on this thread is unaffected.
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' A culture with a decimal comma must not take the dot for a group separator.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Assert.Equal(1.5, XMLTools.ReadContentAsDouble(doc.DocumentElement))
            ' The Single reader is held to the same culture rule as the Double reader.
            Assert.Equal(1.5F, XMLTools.ReadContentAsSingle(doc.DocumentElement))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub
End Class
