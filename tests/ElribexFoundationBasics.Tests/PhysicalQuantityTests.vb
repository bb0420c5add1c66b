Imports System.Globalization
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Xunit

''' <summary>
''' Checks physical quantities that are stored in a base unit and read or written in other units. It
''' also checks presentation objects that add a name, a display unit and limits, the refusal of
''' units that belong to another quantity, and deep copies of pairs and limits. Temperatures need
''' care, because °C is offset from kelvin while a step size is not.
''' </summary>
Public Class PhysicalQuantityTests

    <Fact>
    Public Sub ValuesConvertBetweenUnits()
        Dim length As New PhysicalQuantityOfDouble_Length(2500)
        ' Length is held in metres, so 2500 m reads as 2.5 km and as 250000 cm.
        Assert.Equal(2.5, length.Value(UnitsEnum.Length_Kilometer), 12)
        Assert.Equal(250000.0, length.Value(UnitsEnum.Length_Zentimeter), 6)
        ' Writing through a unit converts back to the base unit, so 3 km is stored as 3000 m.
        length.Value(UnitsEnum.Length_Kilometer) = 3
        Assert.Equal(3000.0, length.Value, 9)

        Dim temperature As New PhysicalQuantityOfDouble_Temperature(293.15)
        ' Celsius is an offset unit: 293.15 K is 20 °C, and 0 °C is stored as 273.15 K.
        Assert.Equal(20.0, temperature.Value(UnitsEnum.Temperature_C), 9)
        temperature.Value(UnitsEnum.Temperature_C) = 0
        Assert.Equal(273.15, temperature.Value(UnitsEnum.Temperature_K), 9)

        Dim power As New PhysicalQuantityOfDouble_Power(2500)
        Assert.Equal(2.5, power.Value(UnitsEnum.Power_Kilowatt), 12)
        power.Value(UnitsEnum.Power_Milliwatt) = 250
        ' 250 mW is stored as 0.25 W.
        Assert.Equal(0.25, power.Value, 12)

        Dim mass As New PhysicalQuantityOfDouble_Mass(2)
        Assert.Equal(2000.0, mass.Value(UnitsEnum.Mass_Gramm), 9)
    End Sub

    <Fact>
    Public Sub PresentationInAChosenUnit()
        Dim saved = CultureInfo.CurrentCulture
        Try
            ' ToString follows the current culture, so the culture is fixed here and restored in
            ' Finally.
            CultureInfo.CurrentCulture = CultureInfo.InvariantCulture
            Dim power As New PhysicalQuantityOfDoublePresentation_Power("Leistung", 2500)
            Assert.Equal("2500 W", power.ToString())
            power.PresentationUnit = UnitsEnum.Power_Kilowatt
            Assert.Equal(2.5, power.PresentationValue, 12)
            Assert.Equal("2.5 kW", power.ToString())
            ' A presentation value is given in the presentation unit, so 1.2 kW is stored as 1200
            ' W.
            power.PresentationValue = 1.2
            Assert.Equal(1200.0, power.Value, 9)
            Assert.Equal("Leistung", power.Name)
        Finally
            CultureInfo.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub UnitsOfAnotherQuantityAreRefused()
        Dim power As New PhysicalQuantityOfDoublePresentation_Power("P", 1)
        Assert.Throws(Of ArgumentException)(Sub() power.PresentationUnit = UnitsEnum.Length_Meter)
        ' A refused unit leaves the previous unit, watt, in place.
        Assert.Equal(UnitsEnum.Power_Watt, power.PresentationUnit)
        ' Asking a length for grams throws NotImplementedException, and so does an undefined unit
        ' number.
        Assert.Throws(Of NotImplementedException)(Function() New PhysicalQuantityOfDouble_Length(1).Value(UnitsEnum.Mass_Gramm))
        Assert.Throws(Of NotImplementedException)(Function() PhysicalUnit.GetInstance(CType(9999, UnitsEnum)))
    End Sub

    <Fact>
    Public Sub ObservablePairCopiesItsQuantities()
        Dim pair As New ObservablePair(Of Length, Length)(New PhysicalQuantityOfDouble_Length(1), New PhysicalQuantityOfDouble_Length(2))
        Dim copy = pair.DeepCopy()
        Assert.Equal(2.0, copy.Y.Value(UnitsEnum.DefaultAndBase))
        ' The copy holds new quantity objects rather than shared ones.
        Assert.NotSame(pair.X, copy.X)
        Dim viaInterface = DirectCast(pair, IDeepCloneable(Of ObservablePair(Of Length, Length))).DeepCopy()
        Assert.Equal(1.0, viaInterface.X.Value(UnitsEnum.DefaultAndBase))
    End Sub

    <Fact>
    Public Sub DeepCopyInPlaceCopiesLimits()
        ' The arguments after the name are value, minimum, maximum and increment, all in the base
        ' unit.
        Dim power As New PhysicalQuantityOfDoublePresentation_Power("P", 5, 0, 10, 0.5)
        Dim powerTarget As New PhysicalQuantityOfDoublePresentation_Power("Q", 1)
        power.DeepCopyInPlace(powerTarget)
        Assert.Equal({0.0, 10.0, 0.5}, {powerTarget.MinValueInBaseUnit, powerTarget.MaxValueInBaseUnit, powerTarget.IncrementInBaseUnit})

        Dim percent As New PhysicalQuantityOfDoublePresentation_Percent_readonly("R", 50, 0, 100, 5)
        Dim percentTarget As New PhysicalQuantityOfDoublePresentation_Percent("S", 1)
        ' A read-only source may copy into a writable target.
        percent.DeepCopyInPlace(percentTarget)
        Assert.Equal({0.0, 100.0, 5.0}, {percentTarget.MinValueInBaseUnit, percentTarget.MaxValueInBaseUnit, percentTarget.IncrementInBaseUnit})

        Dim polar As New PolarObservable(phase:=New PhysicalQuantityOfDoublePresentation_Angle("Phase", 1, 0, 6.0, 0.25))
        Assert.Equal({0.0, 6.0, 0.25}, {polar.Phase.MinValueInBaseUnit, polar.Phase.MaxValueInBaseUnit, polar.Phase.IncrementInBaseUnit})

        Dim source As New PhysicalQuantityOfDoublePresentation_Mass_readonly("Quelle", 5.0, 2.0, 8.0, 0.5)
        Dim target As New PhysicalQuantityOfDoublePresentation_Mass("Ziel", 1.0)
        source.DeepCopyInPlace(target)
        ' The value itself is copied as well as the limits.
        Assert.Equal({5.0, 2.0, 8.0, 0.5}, {target.Value, target.MinValueInBaseUnit, target.MaxValueInBaseUnit, target.IncrementInBaseUnit})
    End Sub

    <Fact>
    Public Sub ReadOnlyTemperatureStepInCelsiusIsNotShifted()
        Dim temperature As New PhysicalQuantityOfDoublePresentation_Temperature_readonly("T", 293.15)
        temperature.PresentationUnit = UnitsEnum.Temperature_C
        ' An increment is a difference, so a 1 K step shows as 1 °C, and 0.5 °C is stored as 0.5 K
        ' without the 273.15 offset.
        Assert.Equal(1.0, temperature.PresentationIncrement, 9)
        temperature.PresentationIncrement = 0.5
        Assert.Equal(0.5, temperature.IncrementInBaseUnit, 9)

        Dim settings As New PresentationSettingsOfDouble(UnitsEnum.Temperature_C, "T")
        Dim fromCelsius As New PhysicalQuantityOfDoublePresentation_Temperature_readonly(settings, 20, 0, 40, 2)
        ' With °C settings the given limits are read in °C, so 40 °C becomes 313.15 K while the
        ' step of 2 stays 2.
        Assert.Equal(313.15, fromCelsius.MaxValueInBaseUnit, 9)
        Assert.Equal(2.0, fromCelsius.IncrementInBaseUnit, 9)
    End Sub

    <Fact>
    Public Sub CelsiusNamesKelvinAsItsBaseUnit()
        Dim celsius = DirectCast(PhysicalUnit.GetInstance(UnitsEnum.Temperature_C), DerivedUnit)
        ' BaseUnit holds the type Temperature_K, not an instance of it.
        Assert.Equal(GetType(Temperature_K), celsius.BaseUnit)
    End Sub

End Class
