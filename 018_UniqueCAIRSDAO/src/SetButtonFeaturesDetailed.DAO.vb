' Data access for the detailed set button features view. Settings map the view to its action and
' display keys. Listing runs the base search with the caller's search group and returns the rows
' through the model state.
Option Compare Binary
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class SetButtonFeaturesDetailed
    Inherits DAOBase

#Region " Settings "
    Public Sub New()
        MyBase.New(Settings)
    End Sub 'New
    ''' <summary>
    ''' Shared so it can feed MyBase.New. The keys follow the same pattern as the table class,
    ''' prefixed with the view name.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim ds As New DAOBaseHelper("SetButtonFeaturesDetailed", DAOBaseHelper.Options.None)
        '
        ds.SourceSchema = New Unique.CAIRS.Common.Schema.View.SetButtonFeaturesDetailed
        ds.Actions.SelectKey = "SetButtonFeaturesDetailed.SELECT"
        ds.Actions.InsertKey = "SetButtonFeaturesDetailed.INSERT"
        ds.Actions.DeleteKey = "SetButtonFeaturesDetailed.DELETE"
        ds.Actions.UpdateKey = "SetButtonFeaturesDetailed.UPDATE"
        ds.Actions.ListKey = "SetButtonFeaturesDetailed.LIST"
        ds.Actions.InsertBeginKey = "SetButtonFeaturesDetailed.INSERT.BEGIN"
        '
        ds.Displays.InsertUpdate = "SetButtonFeaturesDetailed.InsertUpdate"
        ds.Displays.List = "SetButtonFeaturesDetailed.List"
        '
        Return ds
    End Function
#End Region

#Region "DoList"
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim SearchGroup As Group = p_modelState.HashTable.Item("SearchGroup")
        Dim ds As DataSet
        ' The search group that the caller stored under SearchGroup filters the base list query,
        ' and the resulting DataSet goes back under the DataSet key.
        ds = MyBase.DoList_WithSearch(p_modelState, SearchGroup)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
#End Region

End Class
