' A grid cell position stored as column and row plus an Empty flag, which converts to a
' System.Drawing Point or Size. Equality looks only at column and row, so an empty cell at (0,0)
' equals a non-empty one there.
Imports System.Drawing

Public Structure GridCellIndicator
    Public Col As Integer
    Public Row As Integer
    Public Empty As Boolean

    Public Shared Operator =(ByVal Cell1 As GridCellIndicator, ByVal Cell2 As GridCellIndicator) As Boolean
        Return Not Cell1 <> Cell2
    End Operator

    Public Shared Operator <>(ByVal Cell1 As GridCellIndicator, ByVal Cell2 As GridCellIndicator) As Boolean
        ' Empty plays no part in the comparison. = is defined as the negation of this operator, so
        ' the two always agree.
        Return Cell1.Col <> Cell2.Col OrElse (Not Cell1.Row = Cell2.Row)
    End Operator

    Public Shadows Function ToString() As String
        Return "Col = " & Col.ToString & " Row = " & Row.ToString
    End Function

    ''' <summary>
    ''' A cell built from coordinates is always marked non-empty.
    ''' </summary>
    Sub New(ByVal Col As Integer, ByVal Row As Integer)
        Empty = False
        Me.Col = Col
        Me.Row = Row
    End Sub

    Sub New(Optional ByVal Empty As Boolean = True)
        Me.Empty = Empty
        Me.Col = 0
        Me.Row = 0
    End Sub

    Function ToPoint() As Point
        Dim Result As New Point(Col, Row)
        Return Result
    End Function

    Function ToSize() As Size
        Dim Result As New Size(Col, Row)
        Return Result
    End Function

    Function IsEmpty() As Boolean
        Return Empty
    End Function
End Structure
