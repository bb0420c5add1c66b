''' <summary>
''' Compares two BitArrays by copying each into a Boolean array and checking position by position;
''' differing lengths or the first mismatch give False, and two empty arrays give True.
''' </summary>
Public MustInherit Class BitsAndBytes
	Public Shared Function AreOfEqualContent(ByVal Bitarray1 As System.Collections.BitArray, ByVal Bitarray2 As Collections.BitArray) As Boolean

		If Bitarray1.Length = Bitarray2.Length Then
			Dim c As Boolean = True
			Dim b1(Bitarray1.Length - 1) As Boolean
			Dim b2(Bitarray1.Length - 1) As Boolean
			Bitarray1.CopyTo(b1, 0)
			Bitarray2.CopyTo(b2, 0)
			For i As Integer = 0 To Bitarray1.Length - 1
				If b1(i) <> b2(i) Then
					c = False
					Exit For
				End If
			Next
			Return c
		Else
			Return False
		End If
	End Function
End Class
