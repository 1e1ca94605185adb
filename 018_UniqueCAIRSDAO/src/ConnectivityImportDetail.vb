' Configures the shared DAO base for processed connectivity import rows and adds list behaviour on
' top of it. GetSettings runs before the base constructor and fixes three things: the source table
' (CrossImportDetail), the sort columns taken from the list view schema, and the two display keys.
' Action keys are routed through ManageCustomActionKey. The summary-list overrides post-process
' what the base produced: they add drop-downs to the DataSet the base left in the model state and
' keep the import-status column in the grouping.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports Unique.CairsGlobals
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Common.Helpers.BizRules
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Rules
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.DocumentIndex
Imports System.Data.OracleClient

Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Linq

Friend Class ConnectivityImportDetail
    Inherits DAOBase


    Public Sub New()
        MyBase.New(GetSettings)
    End Sub


    Private Shared Function GetSettings() As DAOBaseHelper
        ' Shared because its result is passed to MyBase.New, where no instance member may yet be
        ' used; each construction builds a fresh settings object.
        Dim _Settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.ConnectivityImportDetail, "Connectivity Import Detail")

        _Settings.SourceSchema = New CrossImportDetail

        With New Unique.CAIRS.Common.Schema.View.ConnectivityImportDetailList
            _Settings.PrimarySortField = .Fn(ConnectivityImportDetailList.Fields.Import_Status)
            ' The secondary sort is one string of three column names joined by commas, in the
            ' order connection, terminal, path number.
            _Settings.SecondarySortField = .Fn(ConnectivityImportDetailList.Fields.Connection_Name) & "," & .Fn(ConnectivityImportDetailList.Fields.Terminal_Name) & "," & .Fn(ConnectivityImportDetailList.Fields.Path_Number)
        End With

        _Settings.Displays.InsertUpdate = "ConnectivityImportDetail.InsertUpdate"
        _Settings.Displays.List = "ConnectivityImportDetail.List"
        Return _Settings
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            ' Matched as an exact string; every other key falls through to the base handler.
            Case "ConnectivityImportDetail.LIST.ByConnectivity"
                DoListByConnectivity(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListByConnectivity(ByVal p_modelState As ModelState)
        Dim _schConnectivityImportDetail As New Unique.CAIRS.Common.Schema.View.ConnectivityImportDetail
        ' Lists through a display key of its own, passing the Cross_Site column name and an ORDER
        ' BY of Cross_Site, then Building_Name, then Connection_Name.
        DoList(p_modelState, "ConnectivityImportDetail.List.ByConnectivity", _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportDetail.Fields.Cross_Site), " ORDER BY " & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportDetail.Fields.Cross_Site) & "," & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportDetail.Fields.Building_Name) & "," & _schConnectivityImportDetail.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportDetail.Fields.Connection_Name))
    End Sub

    Protected Overrides Sub DoSummaryList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSummaryList(p_modelState)

        ' Reads the DataSet the base summary stored under "DataSet"; when IsDatasetWithRows
        ' reports no rows, no drop-downs are built.
        Dim _ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        If ADOMod.IsDatasetWithRows(_ds) = False Then Return

        Dim _dt As DataTable = _ds.Tables(0)

        Dim _sch As New ConnectivityImportDetailList

        'Pagination drop downs
        If (_dt.Columns.Contains(_sch.Fn(ConnectivityImportDetailList.Fields.Import_Status))) Then
            ' Drop-downs are built only when the result carries the Import_Status column, so
            ' summaries without it are left as the base made them.
            Dim _dropDowns As New DropDowns(_ds, _dt, m_UserPrivs, p_modelState)
            _dropDowns.BuildDropDown(String.Empty, _sch, Nothing, Nothing, p_modelState, Nothing, False)
        End If
    End Sub

    Protected Overrides Function DoSummaryList_GroupByFields(ByVal p_modelState As ModelState, ByVal displayKey As String) As String
        Dim _GroupBy As String = MyBase.DoSummaryList_GroupByFields(p_modelState, displayKey)

        Dim _sch As New ConnectivityImportDetailList
        Dim _Status_SortOrder As String = _sch.Fn(ConnectivityImportDetailList.Fields.Import_Status)
        ' Contains is a substring test on the whole group-by text, so the status column is
        ' appended once, after whatever the base chose, and never twice.
        If (_GroupBy.Contains(_Status_SortOrder) = False) Then
            _GroupBy &= "," & _Status_SortOrder
        End If

        Return _GroupBy
    End Function

End Class
