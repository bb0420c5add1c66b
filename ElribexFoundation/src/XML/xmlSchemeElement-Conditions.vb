' Holds a value of type T that accepts only assignments inside a Min/Max range, with each end
' included or excluded by a bounds rule. Also provides shared helpers for reading typed values
' from XmlNode text and for formatting XML exports with a fixed culture. XMLRangeRestrictedValue
' compares candidates through its own TCompare, checks the upper bound first and the lower one
' only if that passes, and silently keeps the previous value when a candidate is rejected.
' XMLTools lazily builds one shared culture for its date formatting and floating-point readers;
' the Integer, Long and date readers rely on the current culture instead.
Option Strict On
Option Explicit On
Imports System.Xml

Namespace XML


    ''' <summary>
    ''' BoundsRule is a type constrained by XMLRangeBoundsRules. The constructor copies its
    ''' IncludeMin and IncludeMax into Boolean fields once, so later changes to the rule object do
    ''' not affect this instance.
    ''' </summary>
    Public Class XMLRangeRestrictedValue(Of T, TMin As T, TMax As T, BoundsRule As XMLRangeBoundsRules)
        Implements IComparer(Of T)
        ''' <summary>
        ''' Follows the sign convention of IComparer; undefined marks a pair that TCompare cannot
        ''' order.
        ''' </summary>
        Private Enum CompareResults
            undefined = -2
            Lower = -1
            Equal = 0
            Greater = 1
        End Enum

        ''' <summary>
        ''' Min must not exceed Max; otherwise no value passes both tests and Value never changes.
        ''' </summary>
        Public Sub New(ByVal MinValue As T, ByVal MaxValue As T, Rule As BoundsRule)
            Min = MinValue
            Max = MaxValue
            IncludeMin = Rule.IncludeMin
            IncludeMax = Rule.IncludeMax
        End Sub

        ''' <summary>
        ''' _Value starts as the default of T (0 for numbers, Nothing for String) and is not checked
        ''' against the range until it is first set.
        ''' </summary>
        Private _Value As T = Nothing, Max As T = Nothing, Min As T = Nothing
        Private IncludeMin As Boolean = False, IncludeMax As Boolean = False


        Public Property Value As T
            Get
                Return _Value
            End Get
            Set(ByVal TValue As T)
                ' Example with Min 0, Max 10, IncludeMin True and IncludeMax False: 10 equals Max
                ' and is rejected, 0 equals Min and is stored, and 5 is stored. 11 and -1 are
                ' rejected, and a rejected value leaves the old one in place without any error.
                Dim NewValueAcceptable As Boolean = False
                ' An undefined result matches no case, so NewValueAcceptable stays False and the
                ' value is rejected.
                Select Case TCompare(TValue, Max)
                    Case = CompareResults.Greater
                        NewValueAcceptable = False
                    Case = CompareResults.Equal
                        If IncludeMax Then
                            NewValueAcceptable = True 'Vergleich ergab Max gleich value, aber Max zählt mit -> Maxbedinung ist erfüllt
                        Else
                            NewValueAcceptable = False 'Vergleich ergab Max gleich value, aber Max darf nicht mitgezählt werden -> Maxbedinung ist nicht erfüllt
                        End If
                    Case = CompareResults.Lower
                        NewValueAcceptable = True 'value < Max -> Maxbedinung ist erfüllt
                End Select
                If NewValueAcceptable = True Then
                    'Es geht nur weiter wenn Maxbedingung erfüllt war, sonst werden die folgenden Bedingungen nicht mehr ausgewertet
                    Select Case TCompare(TValue, Min)
                        Case = CompareResults.Lower
                            NewValueAcceptable = False
                        Case = CompareResults.Equal
                            If IncludeMin Then
                                NewValueAcceptable = True 'Vergleich ergab Mon gleich value, aber Min zählt mit -> Minbedinung ist erfüllt
                            Else
                                NewValueAcceptable = False 'Vergleich ergab Min gleich value, aber Min darf nicht mitgezählt werden -> Minbedinung ist nicht erfüllt
                            End If
                        Case = CompareResults.Greater
                            NewValueAcceptable = True 'value > Min -> Minbedinung ist erfüllt
                    End Select
                End If
                If NewValueAcceptable = True Then
                    _Value = TValue
                End If
            End Set
        End Property


        ''' <summary>
        ''' Nothing sorts above any non-Nothing value, so with a non-Nothing Max, a Nothing
        ''' candidate fails the Max test. For value types such as Integer, Is Nothing is always
        ''' False, so only reference types like String reach these branches.
        ''' </summary>
        Private Function TCompare(T1 As T, T2 As T) As Integer Implements IComparer(Of T).Compare
            Dim cr As CompareResults = CompareResults.undefined
            If T1 Is Nothing Then
                If T2 Is Nothing Then
                    cr = CompareResults.Equal
                Else
                    cr = CompareResults.Greater
                End If
            Else
                If T2 Is Nothing Then
                    cr = CompareResults.Lower
                Else
                    ' The branch is chosen by the declared type T, not by the runtime type of the
                    ' arguments.
                    Dim ValueType As Type = GetType(T)
                    If ValueType Is GetType(String) Then
                        Dim s1 As String = CType(CObj(T1), String), s2 As String = CType(CObj(T2), String)
                        ' String.CompareTo is culture-sensitive, so the order follows the current
                        ' culture rather than ordinal character codes.
                        Dim i As Integer = s1.CompareTo(s2)
                        If i < 0 Then
                            cr = CompareResults.Lower
                        ElseIf i > 0 Then
                            cr = CompareResults.Greater
                        Else
                            cr = CompareResults.Equal
                        End If
                    ElseIf ValueType Is GetType(Double) OrElse
                            ValueType Is GetType(Integer) OrElse
                            ValueType Is GetType(Single) OrElse
                            ValueType Is GetType(Decimal) OrElse
                            ValueType Is GetType(Long) OrElse
                            ValueType Is GetType(Short) Then
                        ' Each of the six numeric types is converted to Double through Object
                        ' before comparing. For example, Integer 3 against Integer 10 becomes 3.0
                        ' against 10.0 and yields Lower.
                        Dim d1 As Double = CType(CObj(T1), Double), d2 As Double = CType(CObj(T2), Double)
                        Dim i As Integer = d1.CompareTo(d2)
                        If i < 0 Then
                            cr = CompareResults.Lower
                        ElseIf i > 0 Then
                            cr = CompareResults.Greater
                        Else
                            cr = CompareResults.Equal
                        End If
                    Else

                    End If
                End If

            End If
            ' Any T other than String and the six numeric types leaves cr undefined (-2), so the
            ' Value setter never stores such a value.
            Return cr
        End Function

    End Class


    ''' <summary>
    ''' Shared members are called on the class directly. The two root-name functions are instance
    ''' members and need an instance of a derived class.
    ''' </summary>
    Public MustInherit Class XMLTools

        ''' <summary>
        ''' Created once, on first use, by DefineXMLCulture and then shared by every caller.
        ''' </summary>
        Private Shared XMLCulture As Globalization.CultureInfo = Nothing
        Private Shared Sub DefineXMLCulture()
            If XMLCulture Is Nothing Then
                ' Clone gives a writable copy, so the changes below affect only this culture
                ' object.
                XMLCulture = CType(New Globalization.CultureInfo("En-US", True).Clone, Globalization.CultureInfo)
                ' Fixed separators make numbers like 1234.5 read and write the same on any
                ' machine: a decimal point and no grouping.
                XMLCulture.NumberFormat.NumberDecimalSeparator = "."
                XMLCulture.NumberFormat.NumberGroupSeparator = ""
                XMLCulture.DateTimeFormat.FullDateTimePattern = "yyyy-MM-ddThh:mm:ss"
            End If
        End Sub
        Public Shared Function XMLFormatting() As Globalization.CultureInfo
            DefineXMLCulture() : Return XMLCulture
        End Function

        ''' <summary>
        ''' ToXMLDateTimeString passes this pattern explicitly, so the culture contributes only its
        ''' time separator. The output is year-month-day, a literal T, then 24-hour time to the
        ''' second, without fractions or time zone.
        ''' </summary>
        Public Shared ReadOnly Property XMLDateTimeFormat As String
            Get
                Return "yyyy-MM-ddTHH:mm:ss"
            End Get
        End Property

        Public Shared Function ToXMLDateTimeString(ByVal DateAndTime As DateTime) As String
            Return DateAndTime.ToString(XMLDateTimeFormat, XMLFormatting())
        End Function


        ''' <summary>
        ''' Now is local time, and the string carries no offset.
        ''' </summary>
        Public Shared Function BeginExport() As String
            Return "Begin Export: " & ToXMLDateTimeString(Now)
        End Function

        Public Shared Function WritingUser() As String
            Return "User: " & My.User.Name
        End Function

        Public Shared Function EndExport() As String
            Return "End Export: " & ToXMLDateTimeString(Now)
        End Function

        ''' <summary>
        ''' Returns a new settings object on each call, so a caller can change it without affecting
        ''' others. Indentation is on and attributes stay on the element's line.
        ''' </summary>
        Public Shared Function WriterSettings() As XmlWriterSettings
            Dim XMLWriterSettings As New XmlWriterSettings
            With XMLWriterSettings
                .Indent = True : .NewLineOnAttributes = False
            End With
            Return XMLWriterSettings
        End Function
        Public Shared Function ElribexProgramComment() As String
            Dim s As String = "Elribex Consult " : With My.Application.Info
                s &= .ProductName & " "
                With .Version
                    s &= .Major.ToString & "." & .Minor.ToString & "." & .Revision.ToString & " " &
                             "Build " & .Build.ToString
                End With
            End With
            Return s
        End Function

        ''' <summary>
        ''' Appends the result of GetElribexXMLRootName to a fixed schema base URI.
        ''' </summary>
        Public Function GetElribexXMLRootNamespace(ByVal XMLNameSpace As String) As String
            Dim XMLRoot As String = ""
            XMLRoot &= "http://www.Elribex.de/XMLSchemas/"
            XMLRoot &= GetElribexXMLRootName(XMLNameSpace)
            Return XMLRoot
        End Function

        ''' <summary>
        ''' Prefixes a fixed word to the given name with no separator between them.
        ''' </summary>
        Public Function GetElribexXMLRootName(ByVal XMLNameSpace As String) As String
            Return "Elribex" & XMLNameSpace
        End Function

        ''' <summary>
        ''' InnerText joins the text of all descendant nodes, and a missing node gives an empty
        ''' string.
        ''' </summary>
        Public Shared Function ReadContentAsString(ByVal Node As XmlNode) As String
            Dim s As String = ""
            If Node Is Nothing Then
                s = ""
            Else
                s = Node.InnerText
            End If
            Return s
        End Function
        ''' <summary>
        ''' Parses with the shared XML culture, so 1.5 and 1e3 parse. Text like abc yields
        ''' DefaultValue (NaN unless one is given), and so does a missing node.
        ''' </summary>
        Public Shared Function ReadContentAsDouble(ByVal Node As XmlNode, Optional ByVal DefaultValue As Double = Double.NaN) As Double
            Dim dResult As Double
            If Node Is Nothing Then
                dResult = DefaultValue
            Else
                ' TryParse has already written dResult on success; the Else branch only replaces
                ' its 0 with DefaultValue on failure.
                If Double.TryParse(Node.InnerText, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, XMLFormatting(), dResult) Then
                Else
                    dResult = DefaultValue
                End If
            End If
            Return dResult
        End Function
        ''' <summary>
        ''' Follows the same rules as ReadContentAsDouble, at Single precision.
        ''' </summary>
        Public Shared Function ReadContentAsSingle(ByVal Node As XmlNode, Optional ByVal DefaultValue As Single = Single.NaN) As Single
            Dim dResult As Single
            If Node Is Nothing Then
                dResult = DefaultValue
            Else
                If Single.TryParse(Node.InnerText, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, XMLFormatting(), dResult) Then
                Else
                    dResult = DefaultValue
                End If
            End If
            Return dResult
        End Function
        ''' <summary>
        ''' Parses with the current culture and an integer-only style, so 3.5 or a value beyond the
        ''' Integer range falls back to DefaultValue.
        ''' </summary>
        Public Shared Function ReadContentAsInteger(ByVal Node As XmlNode, Optional ByVal DefaultValue As Integer = 0) As Integer
            Dim iResult As Integer
            If Node Is Nothing Then
                iResult = DefaultValue
            Else
                If Integer.TryParse(Node.InnerText, iResult) Then
                Else
                    iResult = DefaultValue
                End If
            End If
            Return iResult
        End Function
        ''' <summary>
        ''' Follows the same rules as ReadContentAsInteger, over the Long range.
        ''' </summary>
        Public Shared Function ReadContentAsLong(ByVal Node As XmlNode, Optional ByVal DefaultValue As Long = 0) As Long
            Dim lResult As Long
            If Node Is Nothing Then
                lResult = DefaultValue
            Else
                If Long.TryParse(Node.InnerText, lResult) Then
                Else
                    lResult = DefaultValue
                End If
            End If
            Return lResult
        End Function
        ''' <summary>
        ''' Boolean.TryParse accepts True or False in any letter case, with surrounding spaces
        ''' allowed; text such as 1, 0 or yes gives DefaultValue.
        ''' </summary>
        Public Shared Function ReadContentAsBoolean(ByVal Node As XmlNode, Optional ByVal DefaultValue As Boolean = False) As Boolean
            Dim bResult As Boolean
            If Node Is Nothing Then
                bResult = DefaultValue
            Else
                If Boolean.TryParse(Node.InnerText, bResult) Then
                Else
                    bResult = DefaultValue
                End If
            End If
            Return bResult
        End Function
        ''' <summary>
        ''' A missing node gives DateTime.MinValue. CDate parses with the current culture and throws
        ''' InvalidCastException on unreadable text rather than returning a default.
        ''' </summary>
        Public Shared Function ReadContentAsDateTime(ByVal Node As XmlNode) As DateTime
            Dim dtResult As DateTime

            If Node Is Nothing Then
                dtResult = Nothing
            Else
                dtResult = CDate(Node.InnerText)
            End If
            Return dtResult
        End Function
        ''' <summary>
        ''' A missing node gives Color.Empty, and text that is not an integer gives Black. The text
        ''' is a decimal Int32 that packs alpha, red, green and blue from the high byte to the low
        ''' byte.
        ''' </summary>
        Public Shared Function ReadContentAsColor(ByVal Node As XmlNode) As Drawing.Color
            Dim cResult As Drawing.Color
            If Node Is Nothing Then
                cResult = Nothing
            Else
                Dim NodeValue As Integer
                If Integer.TryParse(Node.InnerText, NodeValue) Then
                    ' Masking with 255 after each shift extracts one byte and also handles
                    ' negative values. For example, -16776961 (FF0000FF hex) gives alpha 255, red
                    ' 0, green 0 and blue 255.
                    Dim Alpha As Byte = CByte((NodeValue >> 24) And 255)
                    Dim Red As Byte = CByte((NodeValue >> 16) And 255)
                    Dim Green As Byte = CByte((NodeValue >> 8) And 255)
                    Dim Blue As Byte = CByte((NodeValue) And 255)
                    cResult = Drawing.Color.FromArgb(Alpha, Red, Green, Blue)
                Else
                    cResult = Drawing.Color.Black
                End If
            End If
            Return cResult
        End Function
        ''' <summary>
        ''' A missing node gives Guid.Empty, and Guid.Parse throws FormatException on text that is
        ''' not a GUID.
        ''' </summary>
        Public Shared Function ReadContentAsGUID(ByVal Node As XmlNode) As Guid
            Dim GUIDResult As Guid
            If Node Is Nothing Then
                GUIDResult = Nothing
            Else
                GUIDResult = Guid.Parse(Node.InnerText)
            End If
            Return GUIDResult
        End Function
    End Class
End Namespace
