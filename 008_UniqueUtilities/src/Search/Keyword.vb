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
    ' Other names the code uses for the same keywords.
    SpaceOnly = None
    Where = WhereKeyword
    KwWhere = WhereKeyword
    [And] = AndKeyword
    And_ = AndKeyword
    KwAnd = AndKeyword
    [Or] = OrKeyword
    Or_ = OrKeyword
    Having = HavingKeyword
End Enum
End Namespace
