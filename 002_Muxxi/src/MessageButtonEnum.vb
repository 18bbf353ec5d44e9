''' <summary>
''' Names button combinations for messages; OneMany is value zero, so an unset variable defaults to
''' it.
''' </summary>
Public Enum MessageButtonEnum
    OneMany
    AddOne
    AddOneMany
    Ok
    OkCancel
    AllVideo
End Enum
