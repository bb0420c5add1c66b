' Holds a period as a Beginning and an Ending date and answers containment and overlap questions
' about it. The instance method Intersection delegates to the shared overload, and the = operator
' is built on <>, so both share one rule for Nothing.
Imports System.ComponentModel.DataAnnotations

Namespace DateAndTime
  Public Class TimePeriod

    ''' <summary>
    ''' The constructors and setters store values exactly as given, without putting Beginning before
    ''' Ending.
    ''' </summary>
    Protected _Beginning As Date
    Protected _Ending As Date

    Public Property Beginning As Date
      Get
        Return _Beginning
      End Get
      Set(value As Date)
        _Beginning = value
      End Set
    End Property

    Public Property Ending As Date
      Get
        Return _Ending
      End Get
      Set(value As Date)
        _Ending = value
      End Set
    End Property

    ''' <summary>
    ''' Both dates stay at the Date default (Date.MinValue) until they are assigned.
    ''' </summary>
    Public Sub New()

    End Sub


    Public Sub New(Beginning As Date, Ending As Date)
      _Beginning = Beginning
      _Ending = Ending
    End Sub


    Public Function Intersection(Period As TimePeriod) As Boolean
      Return Intersection(Me, Period)
    End Function

    ''' <summary>
    ''' Example for the period 1 to 10 Jan: the date 1 Jan gives True by default and False when
    ''' ExcludePeriodLimits is set.
    ''' </summary>
    Public Function IsDateInPeriod(CheckDate As Date, Optional ExcludePeriodLimits As Boolean = False) As Boolean
      If ExcludePeriodLimits Then
        Return _Beginning < CheckDate AndAlso _Ending > CheckDate
      Else
        Return _Beginning <= CheckDate AndAlso _Ending >= CheckDate
      End If
    End Function

    ''' <summary>
    ''' Testet, ob die eigene Periode innerhalb der übergebenen Periode liegt.
    ''' </summary>
    ''' <param name="CheckPeriod">Eine Periode, die als Check-Referenz dient.</param>
    ''' <returns>True, wenn die Periode innerhalb der Vergleichs-Periode liegt, andernfalls False</returns>
    Public Function IsSubsetOf(CheckPeriod As TimePeriod) As Boolean
      ' Both limits are inclusive, so a period counts as a subset of an equal period.
      Return Me._Beginning >= CheckPeriod.Beginning And Me._Ending <= CheckPeriod.Ending
    End Function

    Public Shared Function Intersection(Period1 As TimePeriod, Period2 As TimePeriod) As Boolean
      ' The comparisons are strict, so periods that only touch do not intersect: for 10:00–12:00
      ' and 12:00–14:00, 10:00 < 14:00 holds but 12:00 > 12:00 fails, giving False.
      If (Period1.Beginning < Period2.Ending) AndAlso (Period1.Ending > Period2.Beginning) Then
        Return True
      Else
        Return False
      End If
    End Function

    Public Overrides Function ToString() As String
      Return _Beginning.ToString & " - " & _Ending.ToString
    End Function

    Public Overloads Shared Operator =(Period1 As TimePeriod, Period2 As TimePeriod) As Boolean
      Return Not Period1 <> Period2
    End Operator

    Public Overloads Shared Operator <>(Period1 As TimePeriod, Period2 As TimePeriod) As Boolean
      ' Two Nothing periods count as equal, and exactly one Nothing makes them unequal.
      If Period1 Is Nothing Or Period2 Is Nothing Then
        If (Period1 Is Nothing) AndAlso (Period2 Is Nothing) Then
          Return False
        Else
          Return True
        End If
      Else
        If (Not Period1.Beginning = Period2.Beginning) OrElse (Not Period1.Ending = Period2.Ending) Then
          Return True
        Else
          Return False
        End If
      End If
    End Operator

  End Class
End Namespace
