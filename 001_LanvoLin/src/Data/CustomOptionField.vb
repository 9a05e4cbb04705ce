' Names custom-option fields with values 1 and 2, each a distinct bit.
Namespace Data
    Public Enum CustomOptionField
        Title = 1
        SortOrder = 2
    End Enum
End Namespace
