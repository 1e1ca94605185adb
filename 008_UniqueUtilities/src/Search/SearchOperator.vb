' Lists AND and OR, bracketed because both are Visual Basic keywords.
Namespace Search

Public Enum SearchOperator
   [AND]
   [OR]
End Enum

End Namespace
