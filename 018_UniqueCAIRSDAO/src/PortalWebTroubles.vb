' Data-access object for portal trouble tickets, keyed by TroubleId and listed newest-update
' first. Two custom action keys are added. GetHistory runs the standard list.
' GetNonHistoryTroublesByOpenDate builds its own SELECT over the trouble history view and filters
' it with the search group found in the model state. It then stores the resulting DataSet in the
' model state under "DataSet", where list results are read from.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.Utilities

Public Class PortalWebTroubles
    Inherits DAOBase

    Public Sub New()

        MyBase.New(Settings)

    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Dim s As New DAOBaseHelper(New Actions.PortalWebTroubles, "Trouble Tickets")

        ' The key name comes from the enum member's text, so it only matches while the view column
        ' is spelled the same way.
        s.PrimaryKeyName = Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleId.ToString
        s.SourceSchema = New Common.Schema.View.PortalTroubleHistoryList
        ' Adding " DESC" to the field name puts the most recently updated tickets first, for
        ' example "LastUpdateDate DESC".
        s.PrimarySortField = Common.Schema.View.PortalTroubleHistoryList.Fields.LastUpdateDate.ToString & " DESC"

        ' Insert/update uses the list display key too, so both modes show the same list layout.
        s.Displays.InsertUpdate = Common.Display.Keys.PortalTroubleHistoryList.List
        s.Displays.List = Common.Display.Keys.PortalTroubleHistoryList.List

        Return s

    End Function

    ''' <summary>
    ''' Custom actions 
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        ' Only these two keys are handled here; every other action goes to the base dispatcher.
        Select Case p_modelState.ActionKey

            Case Common.Actions.PortalWebTroubles.GetHistory
                GetHistoryList(p_modelState)

            Case Common.Actions.PortalWebTroubles.GetNonHistoryTroublesByOpenDate
                GetNonHistoryTroublesByOpenDate(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub

    ''' <summary>
    ''' Overrides without adding anything, so GetHistoryList gets exactly the base listing.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)

        MyBase.DoList(p_modelState)

    End Sub

    Private Sub GetHistoryList(p_modelState As ModelState)

        DoList(p_modelState)

    End Sub

    ''' <summary>
    ''' To get the trouble ticket info that matches the search group.
    ''' </summary>
    Private Sub GetNonHistoryTroublesByOpenDate(p_modelState As ModelState)

        ' The search group must already be in the model state under the search controller's
        ' SearchGroup key; its conditions become the WHERE clause below.
        Dim ds As New DataSet
        Dim historyView As New Common.Schema.View.PortalTroubleHistoryList
        Dim sg As Search.Group = p_modelState.HashTable.Item(Common.StateItems.SearchController.SearchGroup)

        ' The helper is built with three Nothing arguments and used here only for its DB object
        ' and the command builder.
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)


        ' The column list is built one field at a time. Every field except LastUpdateDate ends
        ' with a comma, so the list closes cleanly before FROM.
        bldr.AddRawSQLText(
                        "SELECT " & historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleId) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleName) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleCategory) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleStatus) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.OpenDate) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.LastUpdateUsersName) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.LastUpdatedAction) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.ClosedDate) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.ClosedCode) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.ClosingCode) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.CreationDate) & ","
                        )
        bldr.AddRawSQLText(
                        historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.LastUpdateDate)
                        )

        bldr.AddRawSQLText(" FROM " & historyView.ViewName & " ")
        ' Turns the search group's conditions into the WHERE clause, so which tickets come back
        ' depends entirely on the caller's search.
        bldr.AddWhereClauseFromSearchGroup(sg, True)

        ' The only ordering is by status, descending.
        bldr.AddRawSQLText(" ORDER BY " & historyView.Fn(Common.Schema.View.PortalTroubleHistoryList.Fields.TroubleStatus) & " DESC")

        Dim cmd As System.Data.Common.DbCommand = bldr.BuildDbCommand(True)

        ds = helper.DB.ExecuteDataSet(cmd)
        ' The first table is renamed to the view name so consumers can look it up by name rather
        ' than position.
        ds.Tables(0).TableName = historyView.ViewName
        ' Item assignment replaces any DataSet already stored under that key instead of throwing.
        p_modelState.HashTable.Item("DataSet") = ds

    End Sub


End Class
