Imports System.Text
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Xunit

''' <summary>
''' Covers a set of helper classes, each with its own test class. These are a sine-cosine
''' transformation of directional data and its inverse, and a compressor with password and
''' machine-bound modes. They also include reflection helpers that turn enumeration member names
''' into labels and back, a factory of wrappers that forward interface calls to a wrapped object,
''' text formatting and a roman-numeral search, and an observable collection that relays item
''' changes. Small sample types for the wrapper sit between the test classes. Every test builds its
''' own inputs, so the classes share no state.
''' </summary>
Public Class CosinusSinusTransformationTests

    <Fact>
    Public Sub DirectionalDataToCoefficientsAndBack()
        ' For 1, 2, 3, 4 at 0°, 90°, 180° and 270°, the mean is 2.5. The first-harmonic terms are
        ' (2/4)·(1 − 3) = −1 and (2/4)·(2 − 4) = −1, and the last term is (1 − 2 + 3 − 4)/4 =
        ' −0.5.
        Assert.Equal({2.5, -1.0, -1.0, -0.5}, CosinusSinusTransformation.GetSineCosineTransformation({1.0, 2.0, 3.0, 4.0}))
        Dim rose = {3.0, 5.0, 2.0, 8.0, 1.0, 4.0, 7.0, 6.0, 9.0, 2.0, 4.0, 5.0}
        Dim coefficients = CosinusSinusTransformation.GetSineCosineTransformation(rose)
        ' Coefficient 0 is the mean of the input.
        Assert.Equal(rose.Average, coefficients(0), 9)
        ' The inverse must give back all twelve values to nine decimals.
        Dim back = CosinusSinusTransformation.GetReverseSineCosineTransformation(coefficients)
        For i = 0 To rose.Length - 1
            Assert.Equal(rose(i), back(i), 9)
        Next
    End Sub

    <Theory>
    <InlineData(8)>
    <InlineData(16)>
    Public Sub ResamplingKeepsTheMeasuredDirections(resolution As Integer)
        Dim measured = {1.0, 4.0, 2.0, 7.0}
        ' Four measured directions resampled to 8 or 16 land on every second or every fourth
        ' output, where they must be reproduced.
        Dim resampled = CosinusSinusTransformation.GetMeasuredValuesResampled(measured, resolution)
        Dim stride = resolution \ 4
        For i = 0 To 3
            Assert.Equal(measured(i), resampled(i * stride), 9)
        Next
        ' Evaluated at 90°, the series gives back the second measured value, 4.
        Assert.Equal(measured(1), CosinusSinusTransformation.GetValueFromSineCosineTransformationDegree(90, CosinusSinusTransformation.GetSineCosineTransformation(measured)), 9)
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(10)>
    Public Sub UnsupportedCountsGiveNothing(count As Integer)
        Dim data(count - 1) As Double
        ' Counts of 3 and 10 are refused: both transforms give Nothing, and the evaluation gives
        ' NaN.
        Assert.Null(CosinusSinusTransformation.GetSineCosineTransformation(data))
        Assert.Null(CosinusSinusTransformation.GetReverseSineCosineTransformation(data))
        Assert.True(Double.IsNaN(CosinusSinusTransformation.GetValueFromSineCosineTransformation(0, data)))
    End Sub

End Class

Public Class MemoryZipperTests

    <Fact>
    Public Sub ZipAndUnzipRoundTrip()
        Dim text = "Lärmmessung 2024 – " & New String("x"c, 500)
        Dim zipped = MemoryZipper.Zip(text, MemoryZipper.ZipMode.Pathword, "geheim")
        ' The repetitive text must compress below its UTF-16 size.
        Assert.True(zipped.Length < Encoding.Unicode.GetByteCount(text))
        Assert.Equal(text, MemoryZipper.UnZipToString(zipped, MemoryZipper.ZipMode.Pathword, "geheim"))
        Dim numbers = {1, -2, 300000, Integer.MaxValue}
        ' Integer arrays and the empty string also round-trip.
        Assert.Equal(numbers, MemoryZipper.UnZipToINT32Array(MemoryZipper.Zip(numbers)))
        Assert.Equal("", MemoryZipper.UnZipToString(MemoryZipper.Zip("")))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsDetected()
        Dim zipped = MemoryZipper.Zip("vertraulich", MemoryZipper.ZipMode.Pathword, "richtig")
        ' In the default error mode, both a wrong password and a missing one give Nothing.
        Assert.Null(MemoryZipper.UnZipToString(zipped, MemoryZipper.ZipMode.Pathword, "falsch"))
        Assert.Null(MemoryZipper.UnZipToByteArray(zipped))
        ' ThrowExeption turns the failure into an exception, while Mimikry returns non-empty bytes
        ' instead.
        Assert.ThrowsAny(Of Exception)(Function() MemoryZipper.UnZipToString(zipped, MemoryZipper.ZipMode.Pathword, "falsch", MemoryZipper.UnZipErrorTreatment.ThrowExeption))
        Dim fake = MemoryZipper.UnZipToByteArray(zipped, MemoryZipper.ZipMode.Pathword, "falsch", MemoryZipper.UnZipErrorTreatment.Mimikry)
        Assert.NotEmpty(fake)
        ' the failed tries leave the zipped data usable
        Assert.Equal("vertraulich", MemoryZipper.UnZipToString(zipped, MemoryZipper.ZipMode.Pathword, "richtig"))
    End Sub

    <Fact>
    Public Sub MachineBoundModeNeedsTheSameMachine()
        Dim zipped = MemoryZipper.Zip({5L, 6L}, MemoryZipper.ZipMode.ForThisMachine)
        Assert.Equal({5L, 6L}, MemoryZipper.UnZipToINT64Array(zipped, MemoryZipper.ZipMode.ForThisMachine))
        ' Data bound to this machine reads back in the same mode, while a password built from the
        ' machine name plus one character is refused.
        Assert.Null(MemoryZipper.UnZipToINT64Array(zipped, MemoryZipper.ZipMode.Pathword, Environment.MachineName & "x"))
    End Sub

End Class

Public Class EnumWrapperTests

    ''' <summary>
    ''' Member names use underscores for spaces, the word dot inside a number, and a leading
    ''' underscore.
    ''' </summary>
    Public Enum Sample
        Nord_Ost = 1
        Range_0dot5_mm = 2
        _Leer = 3
    End Enum

    Public Enum Twin
        Erste = 1
        Zweite = 1
    End Enum

    <Fact>
    Public Sub NamesAndValuesOfAnEnumeration()
        Assert.Equal("Nord Ost", EnumWrapper.GetNameOfValue(GetType(Sample), 1, True, False))
        ' The second flag turns underscores into spaces, and the third turns dot into a comma, so
        ' the name reads 0,5.
        Assert.Equal("Range 0,5 mm", EnumWrapper.GetNameOfValue(GetType(Sample), 2, True, True))
        ' Lookup by label ignores case and accepts the form with the comma and without the leading
        ' underscore.
        Assert.Equal(1, EnumWrapper.GetValueOfName(GetType(Sample), "nord ost"))
        Assert.Equal(2, EnumWrapper.GetValueOfName(GetType(Sample), "Range 0,5 mm"))
        Assert.Equal(3, EnumWrapper.GetValueOfName(GetType(Sample), "Leer"))
        Assert.Equal(0.5F, EnumWrapper.GetFloatNumberInName(GetType(Sample), 2))
        Assert.Equal({"Nord Ost", "Range 0dot5 mm", "Leer"}, EnumWrapper.GetList(GetType(Sample), True).Select(Function(e) e.Label))
        Assert.Equal({1, 2, 3}, EnumWrapper.GetList(GetType(Sample), True).Select(Function(e) e.Key))
    End Sub

    <Fact>
    Public Sub UnknownNamesAndValues()
        Assert.Equal(0, EnumWrapper.GetValueOfName(GetType(Sample), "Süd"))
        Assert.Null(EnumWrapper.GetNameOfValue(GetType(Sample), 9))
        ' IsNameDefined compares case-sensitively, unlike GetValueOfName.
        Assert.False(EnumWrapper.IsNameDefined(GetType(Sample), "nord ost"))
        Assert.True(EnumWrapper.IsNameDefined(GetType(Sample), "Nord Ost"))
    End Sub

    <Fact>
    Public Sub TwoNamesOfOneValue()
        Assert.Equal(1, EnumWrapper.GetValueOfName(GetType(Twin), "Erste"))
        Assert.Equal(1, EnumWrapper.GetValueOfName(GetType(Twin), "Zweite"))
        Assert.Equal({"Erste", "Zweite"}, EnumWrapper.GetNameAndValues(GetType(Twin)).Select(Function(kv) kv.Value).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub TwoNamesOfOneValueInValueLists()
        ' Lists keyed by value keep the shared value only once.
        Assert.Equal({1}, EnumWrapper.GetValueNameDictionary(GetType(Twin)).Keys)
        Assert.Equal({1}, EnumWrapper.IndexArraySortedByName(GetType(Twin)))
    End Sub

    <Fact>
    Public Sub MemberOfValueMinusOneIsFound()
        ' Boolean3 holds −1, 0 and 1. True equals CInt(True), which is −1 in Visual Basic; False
        ' converts to False, so it is 0, and that leaves Undefined with 1.
        Assert.Equal(CInt(Boolean3.True), EnumWrapper.GetValueOfName(GetType(Boolean3), "True"))
        Assert.Equal({-1, 0, 1}, EnumWrapper.GetList(GetType(Boolean3)).Select(Function(e) e.Key).OrderBy(Function(k) k))
    End Sub

    <Fact>
    Public Sub Boolean3MapsOntoBooleanAndNames()
        Assert.True(CBool(Boolean3.True))
        Assert.False(CBool(Boolean3.False))
        Assert.Equal("Undefined", EnumWrapper.GetNameOfValue(GetType(Boolean3), CInt(Boolean3.Undefined)))
        Assert.Equal(CInt(True), CInt(Boolean3.True))
    End Sub

End Class

Public Interface IDecoratorSample
    Function Size() As Double
    Function Size(scale As Double) As Double
End Interface

''' <summary>
''' This generic sample has two Size overloads that both implement the interface, and only the
''' parameterless one can be overridden.
''' </summary>
Public Class DecoratorSample(Of X)
    Implements IDecoratorSample
    Public Overridable Function Size() As Double Implements IDecoratorSample.Size
        Return 4
    End Function
    Public Function Size(scale As Double) As Double Implements IDecoratorSample.Size
        Return 4 * scale
    End Function
End Class

Public Class BigDecoratorSample
    Inherits DecoratorSample(Of Integer)
    Public Overrides Function Size() As Double
        Return 9
    End Function
End Class

Public Class DecoratorTests

    <Fact>
    Public Sub WrapperForwardsEveryMethodToTheWrappedObject()
        ' an overload pair, an override in a subclass and two closed versions of one generic class
        Dim big = DirectCast(Decorator_Basic(Of DecoratorSample(Of Integer)).CreateInstance(New BigDecoratorSample), IDecoratorSample)
        ' 9 comes from the subclass override, and 8 comes from the base overload, 4·2.
        Assert.Equal(9.0, big.Size())
        Assert.Equal(8.0, big.Size(2))
        Dim other = DirectCast(Decorator_Basic(Of DecoratorSample(Of String)).CreateInstance(New DecoratorSample(Of String)), IDecoratorSample)
        ' A second closed type of the same generic class gets its own wrapper: 4·3 = 12.
        Assert.Equal(12.0, other.Size(3))
    End Sub

    <Fact>
    Public Sub QuantityInterfacesReachAQuantityObject()
        ' The quantity wrappers add an IPhysicalQuantity that reports Length to a sample class
        ' that does not declare it.
        Dim plain = Decorator_PhysicalQuantity(Of DecoratorSample(Of Integer), Length).CreateInstance(New DecoratorSample(Of Integer))
        Assert.Equal(PhysicalQuantitiesAll.Length, DirectCast(plain, IPhysicalQuantity).PhysicalQuantitiesAll)
        Dim named = Decorator_NamedPhysicalQuantity(Of DecoratorSample(Of Integer), Length).CreateInstance(New DecoratorSample(Of Integer), New Bare_NamingObject("Probe"))
        Assert.Equal(PhysicalQuantitiesAll.Length, DirectCast(named, IPhysicalQuantity).PhysicalQuantitiesAll)
    End Sub

End Class

Public Class StringsAndNumbersTests

    <Fact>
    Public Sub FormattedTextHasNoBlankLines()
        ' At width 9, eins zwei fits on one line and drei moves to the next. The existing line
        ' break is kept, and no empty line is added.
        Assert.Equal("eins zwei" & vbCrLf & "drei" & vbCrLf & "vier", StringsAndNumbers.GetFormattedText("eins zwei drei" & vbCrLf & "vier", 9))
    End Sub

    <Fact>
    Public Sub RomanNumeralWithCAndDIsOneRun()
        ' MCMXCIX is taken as one run of numerals, and DC after the comma as another.
        Assert.Equal({"MCMXCIX", "DC"}, StringsAndNumbers.FindAnyNumericRomansInString("Anno MCMXCIX, DC"))
    End Sub

End Class

Public Class ObservableCollectionTests

    Private Class Item
        Implements ComponentModel.INotifyPropertyChanged
        Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged
        Public Sub Touch()
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs("Value"))
        End Sub
    End Class

    <Fact>
    Public Sub ItemChangesAreReportedFromTheStartUntilCleared()
        Dim first As New Item
        ' Items handed to the constructor are watched from the start.
        Dim items As New Elribex.Foundation.Basics.ObservableCollection(Of Item)({first})
        Dim reports As Integer = 0
        AddHandler DirectCast(items, ComponentModel.INotifyPropertyChanged).PropertyChanged, Sub(s, e) reports += 1
        first.Touch()
        Assert.Equal(1, reports)
        ' Clear stops the relaying, so a later change of the removed item raises nothing.
        items.Clear()
        reports = 0
        first.Touch()
        Assert.Equal(0, reports)
    End Sub

End Class
