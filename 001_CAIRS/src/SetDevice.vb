' Declares an empty SetDevice class with no members.
Imports Unique.DTO.Table

Public Class SetDevice


End Class
