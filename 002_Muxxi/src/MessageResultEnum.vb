''' <summary>
''' Names possible message answers; None is value zero, so an unset result reads as None.
''' </summary>
Public Enum MessageResultEnum
    None
    Add
    All
    Cancel
    One
    Video
    OK
    Many
End Enum
