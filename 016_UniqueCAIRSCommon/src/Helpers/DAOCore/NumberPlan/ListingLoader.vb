' Loads NumberPlanListing rows by GUID through the inherited DataLoaderByGUID behaviour, with no
' overrides of its own.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.NumberPlan
Public Class ListingLoader
    Inherits DataLoaderByGUID(Of NumberPlanListing)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

End Class
End Namespace
