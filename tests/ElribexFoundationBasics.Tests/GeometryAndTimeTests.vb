Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Xunit

''' <summary>
''' Exercises four helpers: contour lines traced through a grid of values, a writer that renders
''' symbol markup to bitmaps, German public holidays by federal state, and an hourly filter over an
''' assessment period. The contour cases cover a closed ring, a level above every value and grids
''' too small to hold a cell. The time filter is built from a start, an end and a mask of hours,
''' weekdays and months. Its hour count and hour cursor depend on that mask, so later reads must
''' reflect any mask change.
''' </summary>
Public Class MarchingSquaresTests

    <Fact>
    Public Sub ContourAroundAPeakIsOneClosedLine()
        Dim field(,) As Double = {{0, 0, 0}, {0, 1, 0}, {0, 0, 0}}
        Dim lines = MarchingSquares.GetContourLines(field, 0.5)
        Assert.Single(lines)
        Dim line = lines(0)
        Assert.Equal(line(0), line(line.Length - 1))
        For Each p In line
            ' Interpolating halfway between the centre value 1 and its neighbours of 0 puts every
            ' point on the diamond |x − 1| + |y − 1| = 0.5.
            Assert.Equal(0.5, Math.Abs(p.X - 1) + Math.Abs(p.Y - 1), 5)
        Next
    End Sub

    <Fact>
    Public Sub ContourValueAboveTheFieldGivesNoLine()
        Dim field(,) As Double = {{0, 0, 0}, {0, 1, 0}, {0, 0, 0}}
        ' A level above the maximum gives an empty list, not Nothing.
        Assert.Empty(MarchingSquares.GetContourLines(field, 2.0))
        ' A 1×1 grid passed to the overload that takes an array of levels gives Nothing instead.
        Assert.Null(MarchingSquares.GetContourLines(New Double(0, 0) {}, {0.5}, Nothing, Nothing, MarchingSquares.ContourLineCalculation.normal))
    End Sub

    <Fact>
    Public Sub TwoByTwoFieldHoldsOneSquare()
        ' Two by two values form exactly one cell, and the single corner above 0.5 cuts it once.
        Assert.Single(MarchingSquares.GetContourLines({{0, 0}, {0, 1.0}}, 0.5))
    End Sub

    <Fact>
    Public Sub FieldOfOneRowOrColumnGivesNoLine()
        ' A single row or column holds no cell, so no line is found.
        Assert.Empty(MarchingSquares.GetContourLines({{0, 1.0, 0}}, 0.5))
        Assert.Empty(MarchingSquares.GetContourLines({{0}, {1.0}, {0}}, 0.5))
    End Sub

End Class

Public Class SymbolWriterTests

    <Fact>
    Public Sub BitmapAfterDrawingOntoAnOuterSurface()
        Dim font As New Font(FontFamily.GenericSansSerif, 12)
        Dim writer As New SymbolWriter(Color.White, font, Brushes.Black)
        ' The surface and the graphics are disposed at End Using, before the writer is used again.
        Using surface As New Bitmap(200, 60), outer As Graphics = Graphics.FromImage(surface)
            writer.DrawSymbolToGraphics("L_<i>p</i>,AF", outer)
        End Using
        Dim fresh As New SymbolWriter(Color.White, font, Brushes.Black)
        ' The size for the same markup must equal that from a writer that never drew onto another
        ' surface.
        Assert.Equal(fresh.GetSymbolBMP("r^2").Size, writer.GetSymbolBMP("r^2").Size)
    End Sub

End Class

Public Class HolidayTests

    <Theory>
    <InlineData(2024, 10, 3, Holiday.Bundeslaender.Berlin, True)>
    <InlineData(2024, 4, 1, Holiday.Bundeslaender.Hamburg, True)>
    <InlineData(2024, 3, 29, Holiday.Bundeslaender.Bremen, True)>
    <InlineData(2024, 5, 20, Holiday.Bundeslaender.Hessen, True)>
    <InlineData(2024, 4, 2, Holiday.Bundeslaender.Berlin, False)>
    Public Sub FixedAndEasterBasedHolidays(year As Integer, month As Integer, day As Integer, land As Holiday.Bundeslaender, expected As Boolean)
        ' The time 13:30 must not matter; only the calendar day is checked.
        Assert.Equal(expected, Holiday.IsHolidayGermany(New Date(year, month, day, 13, 30, 0), land))
    End Sub

    <Theory>
    <InlineData(2024, 5, 30, Holiday.Bundeslaender.Bayern, True)>
    <InlineData(2024, 5, 30, Holiday.Bundeslaender.Berlin, False)>
    <InlineData(2024, 11, 20, Holiday.Bundeslaender.Sachsen, True)>
    <InlineData(2024, 11, 20, Holiday.Bundeslaender.Bayern, False)>
    <InlineData(2024, 1, 6, Holiday.Bundeslaender.BadenWuerttemberg, True)>
    <InlineData(2024, 1, 6, Holiday.Bundeslaender.none, False)>
    <InlineData(2024, 10, 31, Holiday.Bundeslaender.Hamburg, True)>
    <InlineData(2016, 10, 31, Holiday.Bundeslaender.Niedersachsen, False)>
    Public Sub RegionalHolidaysDependOnTheLand(year As Integer, month As Integer, day As Integer, land As Holiday.Bundeslaender, expected As Boolean)
        ' The same calendar day can be a holiday in one land and not in another, and for
        ' Niedersachsen the result also depends on the year.
        Assert.Equal(expected, Holiday.IsHolidayGermany(New Date(year, month, day), land))
    End Sub

    <Theory>
    <InlineData(1981, 4, 20)>
    <InlineData(1954, 4, 19)>
    <InlineData(2025, 4, 21)>
    Public Sub EasterFollowsGaussIncludingItsExceptions(year As Integer, month As Integer, day As Integer)
        ' Ostermontag of the given year; the day before Easter Sunday is no holiday
        Assert.True(Holiday.IsHolidayGermany(New Date(year, month, day), Holiday.Bundeslaender.Berlin))
        ' The first two years are cases where the plain Easter formula needs one of its two
        ' corrections; the third is an ordinary year.
        Assert.False(Holiday.IsHolidayGermany(New Date(year, month, day).AddDays(-2), Holiday.Bundeslaender.Berlin))
    End Sub

    <Theory>
    <InlineData("NRW", Holiday.Bundeslaender.NordrheinWestfalen)>
    <InlineData("Niedersachsen", Holiday.Bundeslaender.Niedersachsen)>
    <InlineData("Atlantis", Holiday.Bundeslaender.none)>
    Public Sub LandIsFoundByName(name As String, expected As Holiday.Bundeslaender)
        ' A short form such as NRW is accepted, and an unknown name gives none.
        Assert.Equal(expected, Holiday.GetBundeslandFromName(name))
    End Sub

End Class

''' <summary>
''' Hours are counted in whole-hour steps from start to end with both ends included, so a week of
''' all hours is 7·24 + 1 = 169.
''' </summary>
Public Class AssessmentTimeFilterTests

    ' Monday 2024-03-04 00:00 to Monday 2024-03-11 00:00
    Private Shared Function WeekFilter(kind As PredictionStandardFilter) As AssessmentTimeFilter
        Dim filter As New AssessmentTimeFilter(kind)
        filter.StartDate = New Date(2024, 3, 4)
        filter.EndDate = New Date(2024, 3, 11)
        Return filter
    End Function

    <Fact>
    Public Sub WorkingdayNightMaskSelectsItsHours()
        Dim filter = WeekFilter(PredictionStandardFilter.WorkingdaysNight)
        ' Mon..Sat nights (0-5 and 22-23 h, 8 hours) = 48, plus 00:00 of the end Monday
        Assert.Equal(49, filter.HoursInFilterCount)
        Assert.True(filter.IsHourInFilter(New Date(2024, 3, 4, 23, 15, 0)))
        Assert.False(filter.IsHourInFilter(New Date(2024, 3, 4, 12, 0, 0)))
        ' The Sunday night hour lies outside the working-day mask.
        Assert.False(filter.IsHourInFilter(New Date(2024, 3, 10, 23, 0, 0)))
        ' The cursor starts on the first hour in the filter, and GetNextHour moves it on by one
        ' listed hour.
        Assert.Equal(New Date(2024, 3, 4, 0, 0, 0), filter.GetCurrentHour())
        Assert.Equal(New Date(2024, 3, 4, 1, 0, 0), filter.GetNextHour())
    End Sub

    <Fact>
    Public Sub SundayAndSeasonMasks()
        Dim sunday = WeekFilter(PredictionStandardFilter.SundaysDay)
        ' These are the 16 hours of the single Sunday in the period; midnight of the end Monday
        ' does not count.
        Assert.Equal(16, sunday.HoursInFilterCount)
        Dim summer = WeekFilter(PredictionStandardFilter.Summer)
        Assert.Equal(0, summer.HoursInFilterCount)
        ' The summer mask leaves March out, so nothing is counted until March is switched on;
        ' after that every hour, including the end, counts.
        summer.SetMonthState(3, True)
        Assert.Equal(7 * 24 + 1, summer.HoursInFilterCount)
    End Sub

    <Fact>
    Public Sub StartAfterEndIsSwapped()
        Dim filter As New AssessmentTimeFilter()
        filter.StartDate = New Date(2024, 1, 2)
        filter.EndDate = New Date(2024, 1, 1, 10, 45, 0)
        ' An end earlier than the start swaps the two, and the 10:45 end is cut to the full hour
        ' as it becomes the start.
        Assert.Equal(New Date(2024, 1, 1, 10, 0, 0), filter.StartDate)
        Assert.Equal(New Date(2024, 1, 2), filter.EndDate)
    End Sub

    <Fact>
    Public Sub OutOfRangeEntriesAreRefused()
        Dim filter = WeekFilter(PredictionStandardFilter.allHours)
        Dim errors As New List(Of String)
        Dim refused As Integer = 0
        AddHandler filter.CCError, Sub(msg) errors.Add(msg)
        AddHandler filter.PropertyChangeRefused, Sub() refused += 1
        filter.SetHourState(24, False)
        filter.SetWeekdayState(0, False)
        Assert.False(filter.GetMonthState(13))
        ' Hour 24, weekday 0 and month 13 each raise an error, but only the two setters also
        ' report a refused change; the getter just returns False.
        Assert.Equal(3, errors.Count)
        Assert.Equal(2, refused)
        ' The refused entries leave the mask unchanged, and so the count stays at 169 hours.
        Assert.Equal(7 * 24 + 1, filter.HoursInFilterCount)
        ' past the last hour the cursor stays and Date.MinValue comes back
        filter.CurrentHourIndex = filter.HoursInFilterCount - 1
        Assert.Equal(Date.MinValue, filter.GetNextHour())
        Assert.Equal(New Date(2024, 3, 11), filter.GetCurrentHour())
    End Sub

    <Fact>
    Public Sub PeriodStartingAtTheMinimumDateIsListed()
        Dim filter As New AssessmentTimeFilter()
        filter.StartDate = Date.MinValue
        filter.EndDate = Date.MinValue.AddHours(2)
        ' A period starting at the lowest date works: hours 0, 1 and 2 are listed, and the next
        ' hour is the second one.
        Assert.Equal(3, filter.HoursInFilterCount)
        Assert.Equal(Date.MinValue.AddHours(1), filter.GetNextHour())
    End Sub

End Class
