' Lists the input kinds the program distinguishes; NOCHOOSE is value zero, so an unset InputType
' variable defaults to it.
Namespace Data
Public Enum InputType
    NOCHOOSE
    PES
    ES
    MPG
    PX_PES
    PX_ES
    PX_MPG
    VDR
    MP4
    avi
    AC3Jack
    MP2
End Enum
End namespace
