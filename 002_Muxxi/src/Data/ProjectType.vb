' Lists the project kinds, valued 0 to 3 in declaration order; an unset variable defaults to ES.
Namespace Data
Public Enum ProjectType
    ES
    MPG
    DVD
    VOB
End Enum
End namespace
