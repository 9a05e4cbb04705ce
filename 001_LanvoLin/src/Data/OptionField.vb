' Option fields at bit values 1, 2 and 4, so each one is distinct.
Namespace Data
    Public Enum OptionField
        Title = 1
        PriceBC = 2
        SortOrder = 4
    End Enum
End Namespace
