''' <summary>
''' Names process states; Error is bracketed as a keyword, and Abort, being zero, is the default.
''' </summary>
Public Enum ProcessStatusEnum
    Abort
    [Error]
    Ok
    Pause
    Waiting
End Enum
