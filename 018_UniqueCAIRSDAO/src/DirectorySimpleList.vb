' Provides the list data access object for the simple directory view, sorted by switch and then by
' number, with two extra list actions. ManageCustomActionKey sends the published-only and
' active-published keys to builders that assemble an AND search group and hand it to DoList. The
' active variant also nests any search group the search controller left in the model state.
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class DirectorySimpleList
    Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.DirectorySimpleList, "DirectorySimpleList")
        helper.PrimarySortField = CType(Common.Schema.View.DirectorySimpleList.Fields.SwitchGUID, Common.Schema.View.DirectorySimpleList.Fields).ToString
        helper.SecondarySortField = CType(Common.Schema.View.DirectorySimpleList.Fields.Number, Common.Schema.View.DirectorySimpleList.Fields).ToString
        helper.SourceSchema = New Common.Schema.View.DirectorySimpleList

        helper.Displays.List = "DirectorySimpleList.List"
        Return helper
    End Function

	''' <summary>
	''' Keys not matched here go to the base, so its standard handling still applies.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "DirectorySimpleList.LIST.PUBLISHEDONLY"
                Do_PublishedListOnly(p_modelState)
            Case "DirectorySimpleList.LIST.ActivePublishedOnly"
                Do_ActivePublishedListOnly(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub Do_PublishedListOnly(ByVal p_modelState As ModelState)
        Dim searchGroup As New Search.Group(Search.SearchOperator.AND)

        ' The publish option enum is sent as DbType.Byte to match the column type.
        Dim i As New Search.Item(CType(Common.Schema.View.DirectorySimpleList.Fields.Publishing, Common.Schema.View.DirectorySimpleList.Fields).ToString, _
                        "=", Common.Schema.DirectoryLine.Publish_Options.Published, Data.DbType.Byte, "", SimpleSqlFunctionType.None)

        searchGroup.AddItemToSearch(i)

        DoList(p_modelState, searchGroup, Nothing)
    End Sub


    ''' <summary>
    ''' Needs both published and active status; a caller's group is nested inside the same AND
    ''' group, so it can only narrow the result.
    ''' </summary>
    Private Sub Do_ActivePublishedListOnly(ByVal p_modelState As ModelState)
        Dim searchGroup As New Search.Group(Search.SearchOperator.AND)

        Dim publishItem As New Search.Item(CType(Common.Schema.View.DirectorySimpleList.Fields.Publishing, Common.Schema.View.DirectorySimpleList.Fields).ToString, _
                        "=", Common.Schema.DirectoryLine.Publish_Options.Published, Data.DbType.Byte, "", SimpleSqlFunctionType.None)

        Dim statusItem As New Search.Item(CType(Common.Schema.View.DirectorySimpleList.Fields.Active_Or_Suspended, Common.Schema.View.DirectorySimpleList.Fields).ToString, _
                        "=", DTO.Table.DirectoryLine.Status.Active, Data.DbType.Byte, "", SimpleSqlFunctionType.None)

        searchGroup.AddItemToSearch(publishItem)
        searchGroup.AddItemToSearch(statusItem)

        ' The cast yields Nothing when no group was stored, which skips the merge below.
        Dim additionalGroup As Group = CType(p_modelState.HashTable.Item("SearchController_SearchGroup"), Group)

        If additionalGroup Is Nothing = False Then
            searchGroup.AddGroupToSearch(additionalGroup)
        End If

        DoList(p_modelState, searchGroup, Nothing)
    End Sub

End Class
