Imports Unique.CoreBase.DTO
Imports Unique.Utilities.Search
Imports Unique.Utilities

Namespace Root.DAOCore.DAODataCommand

End Namespace
