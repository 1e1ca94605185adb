''' <summary>
''' Sort choices; the later names are aliases that reuse the values 1 and 2.
''' </summary>
Public Enum EnumSortOption
    Unsorted = 0
    Alphabetical = 1
    Numerical = 2
    ValuesAlphabetically = Alphabetical
    KeysNumericalOrder = Numerical
    ByDescription = Alphabetical
    Use_enum_display_name = Alphabetical
End Enum
