Namespace DrawLabel

    ''' <summary>
    ''' How the symbol of a label is drawn.
    ''' </summary>
    Public Enum VectorShape
        None
        Text
        FontCharacter
        fritzingSMD
        framedtriangle
    End Enum

End Namespace
