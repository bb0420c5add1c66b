' Holds a directivity pattern as an array of angle/power pairs spread evenly around a full circle.
' The sized constructor clamps the count to at least one. PrepareDirectivity then works out the
' angle step from the angle unit, fills in every angle and sets every value to 1.0. Callers read
' and write entries by index through the getters, SetValue or the observable quantities.
' DefaultDirectivity builds a labelled, coloured sample with alternating values.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace Editors

Public Class Directivity
  Inherits ccEditorItemBase

  ''' <summary>
  ''' Leaves the pattern unallocated with a count of zero, so SetValue ignores every index and the
  ''' getters have no array to read.
  ''' </summary>
  Sub New()

  End Sub
  Sub New(Count As Integer, AngleUnit As AngleUnit)

    If Count < 1 Then
      _ValueCount = 1
    Else
      _ValueCount = Count
    End If

    _ValueUnit = ValueUnit
    _AngleUnit = AngleUnit

    PrepareDirectivity()

  End Sub

  Private _AngleUnit As AngleUnit = AngleUnit.Radians
  Private _ValueUnit As Basics.Measure = Basics.Measure.Number
  Private _ValueCount As Integer = 0
  Private _AngleStep As Double = 0.0#

  Private _DirectivityValue() As ObservablePair(Of PhysicalQuantities.Angle, PhysicalQuantities.Power)

  ''' <summary>
  ''' Out-of-range indices are ignored without notice; the getters below do no such check and let
  ''' the array raise the error.
  ''' </summary>
  Public Sub SetValue(Index As Integer, Value As Double)

    If Index < 0 OrElse Index >= _ValueCount Then
      Exit Sub
    End If

    _DirectivityValue(Index).Y.Value(UnitsEnum.DefaultAndBase) = Value

  End Sub
  Public Function GetAngle(Index As Integer) As Double

    Return _DirectivityValue(Index).X.Value(UnitsEnum.DefaultAndBase)

  End Function
  Public Function GetValue(Index As Integer) As Double

    Return _DirectivityValue(Index).Y.Value(UnitsEnum.DefaultAndBase)

  End Function
  Public Function GetValueObservable(Index As Integer) As PhysicalQuantities.IPhysicalQuantityOfDouble(Of PhysicalQuantities.Power)

    Return _DirectivityValue(Index).Y

  End Function
  Public Function GetAngleObservable(Index As Integer) As PhysicalQuantities.IPhysicalQuantityOfDouble(Of PhysicalQuantities.Angle)

    Return _DirectivityValue(Index).X

  End Function

  Public ReadOnly Property AngleStep As Double
    Get
      Return _AngleStep
    End Get
  End Property

  Public ReadOnly Property ValueCount As Integer
    Get
      Return _ValueCount
    End Get
  End Property

  Private Sub NewDirectivity(Count As Integer, AngleUnit As AngleUnit, Optional ValueUnit As Basics.Measure = Nothing)

    If Count < 1 Then
      _ValueCount = 1
    Else
      _ValueCount = Count
    End If

    _ValueUnit = ValueUnit
    _AngleUnit = AngleUnit

    PrepareDirectivity()

  End Sub

  Private Sub PrepareDirectivity()

    ' For example, six values give a step of 60 in degrees or about 1.047 in radians; any other
    ' unit keeps the previous step, which is 0 on a new object.
    Select Case _AngleUnit
      Case AngleUnit.Radians
        _AngleStep = 2.0# * Math.PI / _ValueCount
      Case AngleUnit.Degrees
        _AngleStep = 360.0# / _ValueCount
      Case Else
        ' Do nothing
    End Select

    ReDim _DirectivityValue(_ValueCount - 1)

    For n As Integer = 0 To _ValueCount - 1
      _DirectivityValue(n) = New ObservablePair(Of PhysicalQuantities.Angle, PhysicalQuantities.Power)(Nothing, Nothing)
      ' Entry n lies at n times the step, so six degree entries read 0, 60, ..., 300 and no entry
      ' repeats the start at 360.
      _DirectivityValue(n).X.Value(UnitsEnum.DefaultAndBase) = n * _AngleStep
      _DirectivityValue(n).Y.Value(UnitsEnum.DefaultAndBase) = 1.0#
    Next

  End Sub

  Public Property AngleUnit As AngleUnit
    Get
      Return _AngleUnit
    End Get
    Set(value As AngleUnit)
      _AngleUnit = value
    End Set
  End Property
  Public Property ValueUnit As Basics.Measure
    Get
      Return _ValueUnit
    End Get
    Set(value As Basics.Measure)
      _ValueUnit = value
    End Set
  End Property

  Public Shared Function DefaultDirectivity(Optional variation As Double = 0.5, Optional ValueCount As Integer = 6) As Directivity

    Dim new_Directivity As New Directivity(ValueCount, Editors.AngleUnit.Degrees)

    new_Directivity.Labeling = New Naming

    With new_Directivity.Labeling
      .Name = "Default-Richtcharakteristik"
      .Description = "Ein Beispiel für eine Richtcharakteristik"
      .Remark = "Eine Default-Richtcharakteristik kann zur Demonstration verwendet werden, insbesondere im Designmode."
    End With

    ' Seeding with the count makes the colours repeat for equal counts; Next(0, 255) yields 0 to
    ' 254 per channel, each at alpha 150.
    Dim rnd As New Random(ValueCount)

    new_Directivity.Rendering = New Elribex.Foundation.Drawing.DrawStyle()

    With new_Directivity.Rendering
      .InitializeAreaStyle()
      .InitializeLineStyle()
      .AreaAttribute.BackColor = System.Drawing.Color.FromArgb(150, rnd.Next(0, 255), rnd.Next(0, 255), rnd.Next(0, 255))
      .AreaAttribute.ForeColor = System.Drawing.Color.FromArgb(150, rnd.Next(0, 255), rnd.Next(0, 255), rnd.Next(0, 255))
      .LineAttribute.Color = System.Drawing.Color.FromArgb(150, rnd.Next(0, 255), rnd.Next(0, 255), rnd.Next(0, 255))
    End With

    ' With the default variation 0.5 the values alternate 0.5, 1.0, 0.5, ...; a count below one
    ' gives one entry, which keeps its initial 1.0 because this loop does not run.
    For i As Integer = 0 To ValueCount - 1
      new_Directivity.GetValueObservable(i).Value(UnitsEnum.DefaultAndBase) = 0.5 * (i Mod 2) + variation
    Next

    Return new_Directivity

  End Function
End Class
End Namespace
