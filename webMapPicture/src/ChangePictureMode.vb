''' <summary>
''' Three actions on a picture: select it, save it, or roll it back.
''' </summary>
Public Enum ChangePictureMode
    SelectPicture
    Save
    Rollback
End Enum
