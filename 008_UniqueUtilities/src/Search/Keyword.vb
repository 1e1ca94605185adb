Namespace Search
''' <summary>
''' None is first (0), so an unset Keyword reads as None.
''' </summary>
Public Enum Keyword
    None
    WhereKeyword
    AndKeyword
    OrKeyword
    HavingKeyword
End Enum
End Namespace
