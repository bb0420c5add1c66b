''' <summary>
''' Option sets selecting how ScreenVideo plays, times, records, exports and stores its frames.
''' </summary>
Public Enum VideoPlayMode
    Auto = 0
    Manual = 1
End Enum

Public Enum VideoPlayingTimeBase
    RecordedTime = 0
    ConstantTime = 1
End Enum

Public Enum VideoRecordMode
    Auto = 0
    Manual = 1
End Enum

Public Enum VideoSaveFormat
    APNG = 0
    TIFF = 1
End Enum

Public Enum VideoStoreMode
    normal = 0
    compressed = 1
    difference = 2
    compresseddifference = 3
End Enum
