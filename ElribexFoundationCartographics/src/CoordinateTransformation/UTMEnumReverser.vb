Namespace CoordinateTransformation
Public MustInherit Class UTMEnumReverser

    Public Shared UTMBandLettersNorth As String() = {"P", "Q", "R", "S", "T", "U", "V", "W"}
    Public Shared UTMBandLettersSouth As String() = {"F", "G", "H", "J", "K", "L", "M", "N"}
    ''' <summary>
    ''' "O" is placed first, so "A" gives 1 and "Z" gives 24.
    ''' </summary>
    Public Shared UTMSquareLetters As String() = {"O", "A", "B", "C", "D", "E", "F", "G", "H", "J", "K", "L", "M", "N", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}

    ''' <summary>
    ''' Only the first character counts, and empty or Nothing input becomes "X", which is in neither
    ''' band list, so it returns -1. Example: "HQ" gives 2.
    ''' </summary>
    Public Shared Function GetEnumIndexOfUTMBandLettersSouth(ByVal Letter As String) As Integer

        'Get Enumeration of UTM Band Verticle Letter.
        Dim LetterEnVal As Integer = -1
        'Get First letter
        Dim FirstLetter = Strings.Left(Letter + "X", 1)
        For i = 0 To UTMBandLettersSouth.Count - 1
            If UTMBandLettersSouth(i) = FirstLetter Then
                LetterEnVal = i
                Exit For
            End If
        Next
        'Send back possibly 'invalid' number to the function.
        Return LetterEnVal

    End Function

    ''' <summary>
    ''' Empty or Nothing input becomes "O", so it gives 0 just like an unknown letter.
    ''' </summary>
    Public Shared Function GetEnumIndexOfUTMSquareLetter(ByVal Letter As String) As Integer

        'Get Enumeration of UTM Square Letter.
        Dim LetterEnVal As Integer = -1
        'Get First letter
        Dim FirstLetter = Strings.Left(Letter + "O", 1)
        For i = 0 To UTMSquareLetters.Count - 1
            If UTMSquareLetters(i) = FirstLetter Then
                LetterEnVal = i
                Exit For
            End If
        Next
        'Send back a valid index, or 0 when the letter is unknown.
        If LetterEnVal > -1 Then
            Return LetterEnVal
        Else
            ' A result of 0 can mean "O" or an unknown letter.
            Return 0
        End If

    End Function

    Public Shared Function GetEnumIndexOfUTMBandLettersNorth(ByVal Letter As String) As Integer

        'Get Enumeration of UTM Band Verticle Letter.
        Dim LetterEnVal As Integer = -1
        'Get First letter
        Dim FirstLetter = Strings.Left(Letter + "X", 1)
        For i = 0 To UTMBandLettersNorth.Count - 1
            If UTMBandLettersNorth(i) = FirstLetter Then
                LetterEnVal = i
                Exit For
            End If
        Next
        'Send back possibly 'invalid' number to the function.
        Return LetterEnVal

    End Function

End Class
End Namespace
