''' <summary>
''' Lists sort choices: zero means unsorted, odd values ascend, and even nonzero values descend.
''' </summary>
Friend Enum SortOrder
    NoSorting = 0
    AscByName = 1
    DescByName = 2
    AscByPrice = 3
    DescByPrice = 4
    AscByRatio = 5
    DescByRatio = 6
    AscBySKU = 7
    DescBySKU = 8
End Enum
