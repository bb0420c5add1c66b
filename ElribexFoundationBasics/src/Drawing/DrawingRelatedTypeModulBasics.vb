Namespace Drawing

    Public Enum ElribexColor
        RGB_1ABC9C = 1752220
        RGB_16A085 = 1482885
        RGB_2ECC71 = 3066993
        RGB_27AE60 = 2600544
        RGB_3498DB = 3447003
        RGB_2980B9 = 2719929
        RGB_9B59B6 = 10181046
        RGB_8E44AD = 9323693
        RGB_34495E = 3426654
        RGB_2C3E50 = 2899536
        RGB_F1C40F = 15844367
        RGB_F39C12 = 15965202
        RGB_E67E22 = 15105570
        RGB_D35400 = 13849600
        RGB_E74C3C = 15158332
        RGB_C0392B = 12597547
        RGB_ECF0F1 = 15528177
        RGB_BDC3C7 = 12436423
        RGB_95A5A6 = 9807270
        RGB_7F8C8D = 8359053

    End Enum

    Public Enum ColorMeaning
        Text_dark_1
        Text_bright_1
        Text_dark_2
        Text_bright_2
        Accent_1
        Accent_2
        Accent_3
        Accent_4
        Accent_5
        Accent_6
        Hyperlink
        Visited_Hyperlink
    End Enum

    Public Enum ColorMeaningShort
        Td1
        Tb1
        Td2
        Tb2
        Ac1
        Ac2
        Ac3
        Ac4
        Ac5
        Ac6
        Hyp
        VHp
    End Enum


    Public Enum ColorMeaningDE
        ''' <summary>
        ''' Text dunkel 1
        ''' </summary>
        ''' <remarks></remarks>
        dunkel_1
        ''' <summary>
        ''' Text hell 
        ''' </summary>
        ''' <remarks></remarks>
        hell_1
        ''' <summary>
        ''' Text dunkel 2
        ''' </summary>
        ''' <remarks></remarks>
        dunkel_2
        ''' <summary>
        ''' Text hell 2
        ''' </summary>
        ''' <remarks></remarks>
        hell_2
        Akzent_1
        Akzent_2
        Akzent_3
        Akzent_4
        Akzent_5
        Akzent_6
        ''' <summary>
        ''' Hyperlink
        ''' </summary>
        ''' <remarks></remarks>
        Hyperlink
        ''' <summary>
        ''' Besuchter Hyperlink
        ''' </summary>
        ''' <remarks></remarks>
        besuchter_Hyperlink
    End Enum


    Public Enum ElribexColorSelection
        RGB_1ABC9C
        RGB_16A085
        RGB_2ECC71
        RGB_27AE60
        RGB_3498DB
        RGB_2980B9
        RGB_9B59B6
        RGB_8E44AD
        RGB_34495E
        RGB_2C3E50
        RGB_F1C40F
        RGB_F39C12
        RGB_E67E22
        RGB_D35400
        RGB_E74C3C
        RGB_C0392B
        RGB_ECF0F1
        RGB_BDC3C7
        RGB_95A5A6
        RGB_7F8C8D
    End Enum

    Public Enum PredefinedColorThemeNames
        Preset = 0
        userdefined = 1
        Elribex = 2
        Office_Standard = 3
        Clear_Colors = 4
    End Enum


    Public Interface IIconingBase
        ReadOnly Property DefaultIconAsBytes As Byte()
    End Interface

    ''' <summary>
    ''' A Basic Interface for a draw style
    ''' with an importance flag and a change event
    ''' to channel the change to a parent
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IDrawStyleBase

        Property Important As Boolean

        Event DrawStyleChanged(ByVal DrawAttribute As AttributeType)


        ''' <summary>
        ''' Returns the style as an XMLstring
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property XMLString As String


        ''' <summary>
        ''' Invalidate the current style
        ''' </summary>
        ''' <remarks></remarks>
        Sub Invalidate()

        ''' <summary>
        ''' Initializes the Style to a default value
        ''' </summary>
        ''' <remarks></remarks>
        Sub InitializeLineStyle()

        ''' <summary>
        ''' Initializes the Style to a default value
        ''' </summary>
        ''' <remarks></remarks>
        Sub InitializeAreaStyle()

        ''' <summary>
        ''' Initializes the Style to a default value
        ''' </summary>
        ''' <remarks></remarks>
        Sub InitializeTextStyle()

    End Interface

End Namespace
