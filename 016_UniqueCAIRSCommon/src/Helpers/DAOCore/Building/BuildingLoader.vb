' Loads Building rows by GUID using only the inherited DataLoaderByGUID behaviour, with no query
' changes.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Building
Public Class BuildingLoader
    Inherits DataLoaderByGUID(Of Unique.CAIRS.Common.Schema.Building)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

End Class
End Namespace
