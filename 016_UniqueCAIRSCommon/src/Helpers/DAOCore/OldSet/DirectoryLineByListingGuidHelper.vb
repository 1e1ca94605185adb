' Loads the DirectoryLine rows that belong to a number plan listing. It reuses the inherited GUID
' loader with its search column changed to NumberPlanListingGUID.
Namespace Helpers.DAOCore.OldSet
Public Class DirectoryLineByListingGuidHelper
    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Unique.CAIRS.Common.Schema.DirectoryLine)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

    Protected Overrides ReadOnly Property FnSearchGuid As String
        Get
            Return Me.Sch.Fn(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)
        End Get
    End Property
End Class
End Namespace
