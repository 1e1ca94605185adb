' Loads DirectoryLine rows by GUID using only the inherited DataLoaderByGUID behaviour, with no
' query changes.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.OldSet
Public Class DirectoryLineLoader
    Inherits DataLoaderByGUID(Of DirectoryLine)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

End Class
End Namespace
