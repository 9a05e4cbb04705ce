' Enumerates two button styles: Gray has value 0 and Orange has value 1.
Namespace Controls
    Public Enum RoundedButtonType
        Gray
        Orange
    End Enum
End Namespace
