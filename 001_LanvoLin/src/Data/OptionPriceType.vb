' Price kinds Fixed (0) and Percent (1); Absolute is another name for Fixed.
Namespace Data
    Public Enum OptionPriceType
        Fixed
        Percent
        Absolute = Fixed
    End Enum
End Namespace
