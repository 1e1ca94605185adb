' Declares an empty class with no members or behaviour.
Imports Unique.CAIRS.WPF

Public Class UniqueMenuProperties

End Class
