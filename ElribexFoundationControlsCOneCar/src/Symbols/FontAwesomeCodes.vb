Namespace Global.Elribex.Foundation.Controls.COne.Symbols

    ''' <summary>
    ''' Character codes of the FontAwesome (4.x) symbols the map menus draw as icons.
    ''' </summary>
    Public Enum FontAwesomeCodes As Integer
        Magic = &HF0D0
        Plus_Circle = &HF055
        Eye = &HF06E
        Eye_Slash = &HF070
        External_Link = &HF08E
        Flag_O = &HF11D
        Unlink = &HF127
        Minus_Square = &HF146
        Clipboard = &HF0EA
    End Enum

End Namespace
