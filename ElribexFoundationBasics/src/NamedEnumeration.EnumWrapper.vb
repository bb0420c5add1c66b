Imports System.ComponentModel.DataAnnotations

''' <summary>
''' <para>This abstract class is the basis for all code list of possible values for certain information.</para>
''' <para>You can add the lines to the basic configuration file after you define a specific enumeration class.</para>
''' <example><code>
''' Public Class SahrelameEnum
'''     Inherits Core.EnumWrapper
'''     Private Sub New()
'''         MyBase.New()
'''     End Sub
'''     Public Enum Storing
'''         FrigorificoRefrigerator=1               'ID=1, name="Frigorifico Refrigerator"
'''         non_Deep_Freeze_Division02=2            'ID=2, name="non Deep Freeze Division02"
'''     End Enum
''' End Class
''' </code></example>
''' <para>These two lines will then be valid entries in all EnumerationLists.</para>
''' <para>Please avoid Numbers below 1 and 32767.</para>
''' <para>If you have a set of values you can use to build up a enumeration class from the basic configuration file lines
''' with the parameters you read from this source by using the functions of class DefinedEnumeration:</para>
'''<para>In a configuration file you define a container subclass %EnumerationList%: </para>
''' <example><code>&lt;Group Name="EnumList"min=... max=...></code></example>
''' <para>The group name is 'EnumList', the number of elements within it will be checked
''' and if not within the min, max limits an exceptions will be thrown.</para>
''' <para>The elements will be defined like that:</para>
'''<example><code> &lt;Item name="Storing_ID=1" value="ID=1; min=1; max=2; 
'''               note="This is the second and last step to create an enumeration."\></code></example>
''' <para>The name of the element ("Storing_ID=1") is valid, as soon as the "_ID="-Substring is present
''' followed by an integer 1 &lt;= n &lt;= 32767.</para>
''' <para>Name and ID together must be unique, wheras the value for a specific Enumeration must be unique.</para>
''' </summary>
''' <example><code>
''' Dim DeepFreeze As Integer = SahrelameEnum.Storing.Deep_Freeze
''' </code></example>
Public MustInherit Class EnumWrapper

    ''' <summary>
    ''' Fixed tokens for the name conversions. "dot" is the word written in an enumeration name
    ''' where "," or "." should be shown.
    ''' </summary>
    Private Shared ReadOnly Property cUnderscore As String
        Get
            Return "_"
        End Get
    End Property

    Private Shared ReadOnly Property cDot As String
        Get
            Return "dot"
        End Get
    End Property

    Private Shared ReadOnly Property cSpace As String
        Get
            Return " "
        End Get
    End Property

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Counts names, so two names that share one value count twice.
    ''' </summary>
    Public Shared Function Count(Enumeration As Type) As Integer
        Return [Enum].GetNames(Enumeration).Length
    End Function

    Public Shared Function GetNameAndValues(Enumeration As Type, Optional ConvertUnderscoreToSpace As Boolean = False) _
    As KeyValuePair(Of Integer, String)()
        Dim items As New List(Of KeyValuePair(Of Integer, String))
        ' An enumeration that lists one value under two names yields that value twice here, once
        ' with each name.
        For Each EnumName As String In System.Enum.GetNames(Enumeration)
            Dim value As Integer = CInt(System.Enum.Parse(Enumeration, EnumName))
            Dim Name As String = EnumName
            If ConvertUnderscoreToSpace Then Name = UnderscoreToSpace(Name)
            items.Add(New KeyValuePair(Of Integer, String)(value, Name))
        Next
        Return items.ToArray
    End Function

    Public Shared Function GetValueNameDictionary(Enumeration As Type,
                                                  Optional ConvertUnderscoreToSpace As Boolean = False) _
                                                  As IReadOnlyDictionary(Of Integer, String)
        Dim items As New Dictionary(Of Integer, String)
        For Each value As Integer In System.Enum.GetValues(Enumeration)
            Dim Name As String = System.Enum.GetName(Enumeration, value)
            If ConvertUnderscoreToSpace Then Name = UnderscoreToSpace(Name)
            ' GetValues yields the same value twice when two names share a value. GetName gives
            ' the same name both times, so the second pass only sets the entry again.
            items(value) = Name
        Next
        Return items
    End Function

    ''' <summary>
    ''' Each value is connected to a NAme. So to each name found in the EnumerationList there should be an unique enumeration value.
    ''' But an Enum can have several names for the same value please ask for a translated or alternative name.
    ''' </summary>
    ''' <param name="Enumeration">reference type of enumeration from EnumerationList</param>
    ''' <returns>a reference list of unique values, which has the given enumeration list of names</returns>
    Public Shared Function GetNameValueDictionary(Enumeration As Type,
                                                  Optional ConvertUnderscoreToSpace As Boolean = False) _
                                                  As IReadOnlyDictionary(Of String, Integer)
        Dim items As New Dictionary(Of String, Integer)
        For Each EnumName As String In System.Enum.GetNames(Enumeration)
            Dim value As Integer = CInt(System.Enum.Parse(Enumeration, EnumName))
            Dim Name As String = EnumName
            If ConvertUnderscoreToSpace Then Name = UnderscoreToSpace(Name)
            ' After conversion two names can become equal: "_A" and "A" both give "A". The first
            ' one found is kept.
            If Not items.ContainsKey(Name) Then items.Add(Name, value)
        Next
        Return items
    End Function

    Public Shared Function GetNameList(Enumeration As Type, Optional ConvertUnderscoreToSpace As Boolean = False) _
                        As List(Of String)
        If Not ConvertUnderscoreToSpace Then
            Return [Enum].GetNames(Enumeration).ToList
        Else
            Dim Names As New List(Of String)
            For Each item In [Enum].GetNames(Enumeration)
                Dim modName = UnderscoreToSpace(item)
                Names.Add(modName)
            Next
            Return Names
        End If
    End Function

    ''' <summary>
    ''' Returns 0 for an empty or unknown name and also for a member whose value is 0, so a
    ''' result of 0 does not prove a match.
    ''' </summary>
    Public Shared Function GetValueOfName(Enumeration As Type, Name As String) As Integer
        If Name Is Nothing OrElse Name = "" Then Return 0
        ' Reverses the display conversions: spaces become underscores and commas become "dot".
        Dim SearchString As String = CommaToDot(SpaceToUnderscore(Name))
        Dim MinorValue As Integer? = Nothing
        Dim NameValue As IReadOnlyDictionary(Of String, Integer) = GetNameValueDictionary(Enumeration, False)
        For Each Name_ As String In NameValue.Keys
            ' The comparison ignores case and also accepts a member name with one leading
            ' underscore, which UnderscoreToSpace trims away. When several names match, the last
            ' one wins.
            If LCase(Name_) = LCase(SearchString) OrElse LCase(Name_) = "_" & LCase(SearchString) Then _
                    MinorValue = NameValue.Item(Name_)
        Next
        If Not MinorValue.HasValue Then
            Return 0
        End If
        Return MinorValue.Value
    End Function

    ''' <summary>
    ''' returns the name of an enumerator from the code list defined by its corresponding name
    ''' </summary>
    ''' <param name="Enumeration">name of enumeration code list as defined in basic configuration file</param>
    ''' <param name="Value">value of the enumerator</param>
    ''' <param name="ConvertUnderscoreToSpace">optionally: convert name from base11style to "human readable"</param>
    ''' <returns>name of enumeration</returns>
    ''' <remarks>If some units of measurement are defined with unit converting factors and binary logic of addition and
    ''' multiplication this function allows to decode binary logic in human language.</remarks>
    Public Shared Function GetNameOfValue(Enumeration As Type, Value As Long, Optional ConvertUnderscoreToSpace As Boolean = False, Optional ConvertDotToComma As Boolean = False, Optional ConvertÖToDot As Boolean = False) As String
        ' Conversions run in this order: underscores to spaces, then "dot" to a comma, then "Ö" to
        ' a dot.
        Dim ReturnValue As String = System.Enum.GetName(Enumeration, Value)
        If ConvertUnderscoreToSpace Then
            ReturnValue = UnderscoreToSpace(ReturnValue)
        End If
        If ConvertDotToComma Then ReturnValue = DotToComma(ReturnValue)
        If ConvertÖToDot Then ReturnValue = ÖToDot(ReturnValue)
        Return ReturnValue
    End Function

    Public Shared Function GetNameOfValue(Enumeration As Type, Value As Integer, Optional ConvertUnderscoreToSpace As Boolean = False, Optional ConvertDotToComma As Boolean = False, Optional ConvertÖToDot As Boolean = False) As String
        Dim ReturnValue As String = System.Enum.GetName(Enumeration, Value)
        If ConvertUnderscoreToSpace Then
            ReturnValue = UnderscoreToSpace(ReturnValue)
        End If
        If ConvertDotToComma Then ReturnValue = DotToComma(ReturnValue)
        If ConvertÖToDot Then ReturnValue = ÖToDot(ReturnValue)
        Return ReturnValue
    End Function

    Public Shared Function GetEnumType(Enumeration As Type) As Type
        Return System.Enum.GetUnderlyingType(Enumeration)
    End Function

    ''' <summary>
    ''' Returns a value to every given name from the enumerationlistitems which were defined as subitems
    ''' from an enumerationlist in the config-file. The evaluation of the given name and values is by the
    ''' ToString-function of each enumerationlistitem.
    ''' </summary>
    ''' <param name="Enumeration">reference type of enumeration from EnumerationList</param>
    ''' <param name="Value">searched value</param>
    ''' <returns>true [False] if value is [not] part of the defined codes in the config-file</returns>
    Public Shared Function IsValueDefined(Enumeration As Type, Value As Integer) As Boolean
        Return [Enum].IsDefined(Enumeration, Value)
    End Function

    ''' <summary>
    ''' Unlike GetValueOfName, this match is case-sensitive and does not convert commas.
    ''' </summary>
    Public Shared Function IsNameDefined(Enumeration As Type, Name As String) As Boolean
        Dim propertyname As String = SpaceToUnderscore(Name)
        Return GetNameValueDictionary(Enumeration).ContainsKey(propertyname)
    End Function

    Public Shared Function GetList(Enumeration As Type, Optional ConvertUnderscoreToSpace As Boolean = False) _
                            As List(Of NamedEnumeration)
        Dim EnumList As New List(Of NamedEnumeration)
        For Each Name In GetNameList(Enumeration, ConvertUnderscoreToSpace)
            ' Names converted to spaces are mapped back by GetValueOfName. A name that matches
            ' nothing gets the value 0.
            Dim Value As Integer = GetValueOfName(Enumeration, Name)
            Dim ENE As New NamedEnumeration(Value, Name)
            EnumList.Add(ENE)
        Next
        Return EnumList
    End Function

    Public Shared Function GetViewList(Enumeration As Type, Optional ConvertUnderscoreToSpace As Boolean = False) _
                            As IReadOnlyList(Of NamedEnumeration)
        Return GetList(Enumeration, ConvertUnderscoreToSpace).AsReadOnly
    End Function

    Public Shared Function DotToComma(Name As String) As String
        Return Replace(Name, cDot, ",")
    End Function

    Public Shared Function DotToDot(Name As String) As String
        Return Replace(Name, cDot, ".")
    End Function

    Public Shared Function ÖToDot(Name As String) As String
        Return Replace(Name, "Ö", ".")
    End Function

    Public Shared Function UnderscoreToSpace(Name As String) As String
        Return Trim(Replace(Name, cUnderscore, cSpace))
    End Function

    Public Shared Function SpaceToUnderscore(Name As String) As String
        Return Replace(Name, cSpace, cUnderscore)
    End Function

    Public Shared Function CommaToDot(Name As String) As String
        Return Replace(Name, ",", cDot)
    End Function

    ''' <summary>
    ''' Enum.GetValues returns the values sorted by their unsigned binary magnitude, so negative
    ''' values come after positive ones.
    ''' </summary>
    Public Shared Function IndexArray(Enumeration As Type) As Integer()
        Dim tabValue As Integer() = [Enum].GetValues(Enumeration)
        Return tabValue
    End Function

    Public Shared Function IndexArraySortedByName(Enumeration As Type) As Integer()
        Dim tabValue As Integer() = [Enum].GetValues(Enumeration)
        ' SortedDictionary orders the names with the default culture-sensitive string comparer.
        ' When two members share a value, GetValues yields it twice and GetNameOfValue returns
        ' the same name for both, so the second pass only sets the entry again.
        Dim IndexByName As New SortedDictionary(Of String, Integer)
        For Each item In tabValue
            IndexByName(GetNameOfValue(Enumeration, item)) = item
        Next
        Return IndexByName.Values.ToArray
    End Function

    Public Shared Function ValueArray(Enumeration As Type) As Array
        Return [Enum].GetValues(Enumeration)
    End Function

    Public Shared Function GetIntegerNumberInName(Enumeration As Type, Value As Integer) As Integer
        ' CInt rounds half to even: a number of 2.5 in the name gives 2, and 3.5 gives 4.
        Dim code As Single = GetFloatNumberInName(Enumeration, Value)
        Return CInt(code)
    End Function

    ''' <summary>
    ''' Takes the first run of digits and dots in the converted name and parses it with Val, which
    ''' always uses "." as the decimal separator, whatever the culture. Example: "Range_0dot5_mm"
    ''' becomes "Range 0.5 mm" and returns 0.5. Val stops at a second dot, so "1.2.3" gives 1.2.
    ''' </summary>
    Public Shared Function GetFloatNumberInName(Enumeration As Type, Value As Integer) As Single
        'get a single float number from name language by convertion
        'example: name="frequency = 1 per second" -> return 1
        Dim decimalnumber As Single = 0.0F
        Dim iBegin As Integer = 0
        Dim iCount As Integer = 0
        Dim bNumber As Boolean = False
        Dim bNotNumber As Boolean = False
        Dim dec As String = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator
        If EnumWrapper.IsValueDefined(Enumeration, Value) Then
            Dim name As String
            name = UnderscoreToSpace(GetNameOfValue(Enumeration, Value))
            name = DotToDot(name)
            Dim l As Integer = name.Length
            For i = 1 To l
                Dim c As String = Mid(name, i, 1)
                If Not bNumber Then
                    If IsNumeric(c) OrElse c = "." Then
                        bNumber = True
                        iBegin = i
                    End If
                Else
                    If Not IsNumeric(c) AndAlso c <> "." Then
                        bNotNumber = True
                        ' iCount is the last index of the run, so the length passed to Mid is
                        ' iCount - iBegin + 1.
                        iCount = i - 1
                        Exit For
                    End If
                End If
            Next
            ' A name without digits, or a value that is not defined, returns 0.
            If bNumber Then
                If Not bNotNumber Then
                    iCount = name.Length
                End If
                decimalnumber = Val(Mid(name, iBegin, iCount - iBegin + 1))
            Else
                decimalnumber = 0.0F
            End If
        Else
            decimalnumber = 0.0F
        End If
        Return decimalnumber
    End Function
End Class
