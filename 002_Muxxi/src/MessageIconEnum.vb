''' <summary>
''' Names message icons; Stop is bracketed because it is a Visual Basic keyword, and None is the
''' zero default.
''' </summary>
Public Enum MessageIconEnum
    None
    Exclamation
    Information
    Question
    [Stop]
End Enum
