' Holds five nine-step single-hue colour ramps (green, blue, red, grey and purple) as lists of
' fully opaque colours, filled once when an instance is constructed. Each list runs from its
' lightest shade at index 0 to its darkest at index 8, so a class number from 0 to 8 can be used
' directly as an index. The lists are settable properties, so callers may replace or change them
' after construction.
Imports System.Drawing

Public Class ColorScalesSingleHue9Classes
    ''' <summary>
    ''' Each instance gets its own new list from the property initializer before the constructor
    ''' body runs, so edits to one instance's ramps never reach another instance.
    ''' </summary>
    Public Property ListOfGreen As New List(Of Color)
    Public Property ListOfBlue As New List(Of Color)
    Public Property ListOfRed As New List(Of Color)
    Public Property ListOfGrey As New List(Of Color)
    Public Property ListOfPurple As New List(Of Color)
    ''' <summary>
    ''' Each With block appends exactly nine entries in order, which sets the index order that
    ''' callers depend on: index 0 is the lightest shade and index 8 the darkest.
    ''' </summary>
    Public Sub New()
        With ListOfGreen
            ' Asking for index 9 or above on any ramp makes the List indexer throw
            ' ArgumentOutOfRangeException, so class counts above nine need clamping by the caller.
            .Add(Color.FromArgb(247, 252, 245))
            .Add(Color.FromArgb(229, 245, 224))
            .Add(Color.FromArgb(199, 233, 192))
            .Add(Color.FromArgb(161, 217, 155))
            .Add(Color.FromArgb(116, 196, 118))
            .Add(Color.FromArgb(65, 171, 93))
            .Add(Color.FromArgb(35, 139, 69))
            .Add(Color.FromArgb(0, 109, 44))
            .Add(Color.FromArgb(0, 68, 27))
        End With
        With ListOfBlue
            .Add(Color.FromArgb(247, 251, 255))
            .Add(Color.FromArgb(222, 235, 247))
            .Add(Color.FromArgb(198, 219, 239))
            .Add(Color.FromArgb(158, 202, 225))
            .Add(Color.FromArgb(107, 174, 214))
            .Add(Color.FromArgb(66, 146, 198))
            .Add(Color.FromArgb(33, 113, 181))
            .Add(Color.FromArgb(8, 81, 156))
            .Add(Color.FromArgb(8, 48, 107))
        End With
        With ListOfRed
            .Add(Color.FromArgb(255, 245, 240))
            .Add(Color.FromArgb(254, 224, 210))
            .Add(Color.FromArgb(252, 187, 161))
            .Add(Color.FromArgb(252, 146, 114))
            .Add(Color.FromArgb(251, 106, 74))
            .Add(Color.FromArgb(239, 59, 44))
            .Add(Color.FromArgb(203, 24, 29))
            .Add(Color.FromArgb(165, 15, 21))
            .Add(Color.FromArgb(103, 0, 13))
        End With
        With ListOfGrey
            ' Unlike the other four ramps, grey begins at pure white and ends at pure black.
            .Add(Color.FromArgb(255, 255, 255))
            .Add(Color.FromArgb(240, 240, 240))
            .Add(Color.FromArgb(217, 217, 217))
            .Add(Color.FromArgb(189, 189, 189))
            .Add(Color.FromArgb(150, 150, 150))
            .Add(Color.FromArgb(115, 115, 115))
            .Add(Color.FromArgb(82, 82, 82))
            .Add(Color.FromArgb(37, 37, 37))
            .Add(Color.FromArgb(0, 0, 0))
        End With
        With ListOfPurple
            .Add(Color.FromArgb(252, 251, 253))
            .Add(Color.FromArgb(239, 237, 245))
            .Add(Color.FromArgb(218, 218, 235))
            .Add(Color.FromArgb(188, 189, 220))
            .Add(Color.FromArgb(158, 154, 200))
            .Add(Color.FromArgb(128, 125, 186))
            .Add(Color.FromArgb(106, 81, 163))
            .Add(Color.FromArgb(84, 39, 143))
            .Add(Color.FromArgb(63, 0, 125))
        End With
    End Sub
End Class
