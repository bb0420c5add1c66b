' Input panel option that carries a hidden value of one of four kinds alongside its display text,
' with shared helpers that select the matching option in an InputComboBox. Each constructor fills
' only the value property of its own kind; the others keep their defaults of 0, 0.0 or Nothing.
' Each SelectItemFromValue overload scans the combo items in order and selects the first match.
' When nothing matches and AddIfMissing is True, it appends a new option and calls itself again
' without AddIfMissing to select it.
Option Strict On


Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Media.WAV


Public Class InputOptionForC1WithObject
    Inherits C1.Win.C1InputPanel.InputOption

    ''' <summary>
    ''' Only the property of the constructor used is set, so a search on another kind compares
    ''' against defaults. For example, an option made with a string has ValueAsInteger 0 and matches
    ''' a search for 0.
    ''' </summary>
    Public Property ValueAsObject As Object
    Public Property ValueAsInteger As Integer
    Public Property ValueAsDouble As Double
    Public Property ValueAsString As String

    Public Sub New(ByVal Text As String)
        MyBase.New(Text)
    End Sub

    Public Sub New(ByVal Text As String, ByVal ValueAsInteger As Integer)
        MyBase.New(Text)
        Me.ValueAsInteger = ValueAsInteger
    End Sub

    Public Sub New(ByVal Text As String, ByVal ValueAsString As String)
        MyBase.New(Text)
        Me.ValueAsString = ValueAsString
    End Sub

    Public Sub New(ByVal Text As String, ByVal ValueAsDouble As Double)
        MyBase.New(Text)
        Me.ValueAsDouble = ValueAsDouble
    End Sub

    Public Sub New(ByVal Text As String, ByVal ValueAsObject As Object)
        MyBase.New(Text)
        Me.ValueAsObject = ValueAsObject
    End Sub

    Public Shared Function SelectItemFromValue(ByVal ComboBox As C1.Win.C1InputPanel.InputComboBox, ByVal Value As Integer, Optional ByVal AddIfMissing As Boolean = False, Optional TextOfAddedItem As String = "") As Boolean

        Dim xValueFound As Boolean = False

        ' Every combo item must be an InputOptionForC1WithObject, because the typed loop variable
        ' converts each item to that type. The first match in list order wins.
        For Each xItem As InputOptionForC1WithObject In ComboBox.Items
            If xItem.ValueAsInteger = Value Then
                ComboBox.SelectedItem = xItem
                xValueFound = True
                Exit For
            End If
        Next

        If Not xValueFound Then
            If AddIfMissing Then
                Dim xText As String = TextOfAddedItem
                ' Example: Value 7 with no match and an empty TextOfAddedItem adds an option shown
                ' as "7".
                If xText = "" Then
                    xText = Value.ToString
                End If
                ComboBox.Items.Add(New InputOptionForC1WithObject(xText, Value))
                ' The recursive call passes AddIfMissing False, so it cannot add again. It finds
                ' the option just appended and returns True.
                Return SelectItemFromValue(ComboBox, Value)
            Else
                Return False
            End If
        End If

        Return True

    End Function

    Public Shared Function SelectItemFromValue(ByVal ComboBox As C1.Win.C1InputPanel.InputComboBox, ByVal Value As Double, Optional ByVal AddIfMissing As Boolean = False, Optional TextOfAddedItem As String = "") As Boolean

        Dim xValueFound As Boolean = False

        For Each xItem As InputOptionForC1WithObject In ComboBox.Items
            ' Uses exact Double equality, so a value that differs only by rounding, such as 0.1 +
            ' 0.2 against 0.3, does not match.
            If xItem.ValueAsDouble = Value Then
                ComboBox.SelectedItem = xItem
                xValueFound = True
                Exit For
            End If
        Next

        If Not xValueFound Then
            If AddIfMissing Then
                Dim xText As String = TextOfAddedItem
                If xText = "" Then
                    xText = Value.ToString
                End If
                ComboBox.Items.Add(New InputOptionForC1WithObject(xText, Value))
                Return SelectItemFromValue(ComboBox, Value)
            Else
                Return False
            End If
        End If

        Return True

    End Function

    Public Shared Function SelectItemFromValue(ByVal ComboBox As C1.Win.C1InputPanel.InputComboBox, ByVal Value As String, Optional ByVal AddIfMissing As Boolean = False, Optional TextOfAddedItem As String = "") As Boolean

        Dim xValueFound As Boolean = False

        For Each xItem As InputOptionForC1WithObject In ComboBox.Items
            ' VB string equality treats Nothing and "" as equal, so a Value of Nothing matches
            ' options whose ValueAsString is "" or unset.
            If xItem.ValueAsString = Value Then
                ComboBox.SelectedItem = xItem
                xValueFound = True
                Exit For
            End If
        Next

        If Not xValueFound Then
            If AddIfMissing Then
                Dim xText As String = TextOfAddedItem
                If xText = "" Then
                    xText = Value
                End If
                ComboBox.Items.Add(New InputOptionForC1WithObject(xText, Value))
                Return SelectItemFromValue(ComboBox, Value)
            Else
                Return False
            End If
        End If

        Return True

    End Function

    Public Shared Function SelectItemFromValue(ByVal ComboBox As C1.Win.C1InputPanel.InputComboBox, ByVal Value As Object, Optional ByVal AddIfMissing As Boolean = False, Optional TextOfAddedItem As String = "") As Boolean

        Dim xValueFound As Boolean = False

        For Each xItem As InputOptionForC1WithObject In ComboBox.Items
            ' The shared Object.Equals returns True when both sides are Nothing and otherwise uses
            ' the item value's own Equals. A boxed Integer 5 therefore matches 5 but not a boxed
            ' Double 5.0.
            If Object.Equals(xItem.ValueAsObject, Value) Then
                ComboBox.SelectedItem = xItem
                xValueFound = True
                Exit For
            End If
        Next

        If Not xValueFound Then
            If AddIfMissing Then
                Dim xText As String = TextOfAddedItem
                If xText = "" Then
                    ' Convert.ToString turns Nothing into an empty string, so an option added for
                    ' Nothing has no visible text.
                    xText = Convert.ToString(Value)
                End If
                ' Value is typed Object here, so the Object constructor is chosen and only
                ' ValueAsObject is filled, which is the property the recursive search compares.
                ComboBox.Items.Add(New InputOptionForC1WithObject(xText, Value))
                Return SelectItemFromValue(ComboBox, Value)
            Else
                Return False
            End If
        End If

        Return True

    End Function

End Class
