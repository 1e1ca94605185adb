' Lists archived call records newest first, with call sequence as the tiebreak, and builds a
' grouped summary of them. The summary reads its grouping column from the model state hashtable,
' checks it against the archive view's fields, and falls back to the mode name. For each group it
' counts rows and sums attempts and durations. The resulting dataset goes back into the hashtable
' under "DataSet" before saved searches are handled.
Option Explicit On
Option Infer Off
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Calculated

Public Class ArchivedCalls
  Inherits DAOBase

  Public Sub New()
    ' Settings is Shared, so it can be evaluated while the base constructor is being chained,
    ' before this instance exists.
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    Dim helper As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.ArchivedCalls, "Archived Calls")
    ' Date sorts descending; the secondary CallSeq sort carries no direction, so calls on the same
    ' date are ordered by sequence under the database default.
    helper.PrimarySortField = view.CallRecordArchiveList.Fields.Call_Date.ToString & " DESC"
    helper.SecondarySortField = view.CallRecordArchiveList.Fields.CallSeq.ToString()
    helper.SourceSchema = New view.CallRecordArchiveList()
    helper.Displays.List = "ArchivedCalls.List"
    Return helper
  End Function

  Protected Overrides Sub DoSummaryList(ByVal p_modelState As Utilities.ModelState)
    ' The load-on-demand key is dropped from the shared hashtable before the summary is built;
    ' Remove runs only when the key exists.
    If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then
      p_modelState.HashTable.Remove("LoadOnDemand_Request")
    End If

    Dim db As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)
    Dim tbl As view.CallRecordArchiveList = New Schema.View.CallRecordArchiveList()
    Dim groupbyfield As String

    If p_modelState.HashTable.Contains("Summary_GroupByField") Then
      groupbyfield = p_modelState.HashTable("Summary_GroupByField").ToString()
    Else
      ' The mode name is the default grouping when the request names none.
      groupbyfield = tbl.Fn(Schema.View.CallRecordArchiveList.Fields.ModeName)
    End If

    ' A requested field that is not a view column is replaced by the mode name, so only known
    ' field names reach the GROUP BY text.
    If Not IsListField(tbl, groupbyfield) Then
      groupbyfield = tbl.Fn(Schema.View.CallRecordArchiveList.Fields.ModeName)
    End If

    ' The select list is the group column plus three aggregates named after the summary schema
    ' fields. Durations are cast to bigint before summing so that large totals are not held as
    ' int.
    Dim additionalFields As String = groupbyfield & "," &
       "COUNT(*) AS " & Schema.CallRecordSummary.Fields.TotalRecords.ToString & "," &
       "SUM(" & tbl.Fn(Schema.View.CallRecordArchiveList.Fields.Attempts) & ") AS " & Schema.CallRecordSummary.Fields.TotalAttempts.ToString & "," &
       "SUM( CAST(" & tbl.Fn(Schema.View.CallRecordArchiveList.Fields.DurationGeneratesAction) & " as bigint)) AS " & Schema.CallRecordSummary.Fields.TotalDurationSeconds.ToString

    ' groupbyfield is passed again as the grouping argument, so each output row is one distinct
    ' value of that column.
    Dim displayDataSet As DataSet = db.BuildDisplayDataByUserPrivileges(Settings.Displays.List, MyBase.m_UserPrivs, New Utilities.Search.Group(), String.Empty,
        Nothing, Nothing, p_modelState, additionalFields, groupbyfield)

    'Save the dataset in the hashtable
    p_modelState.HashTable.Item("DataSet") = displayDataSet
    ManageSavedSearches(p_modelState)
  End Sub

  Private Shared Function IsListField(ByVal tbl As Schema.View.CallRecordArchiveList, ByVal fieldName As String) As Boolean
    ' A name matches either the qualified column text from Fn or the bare enum name, ignoring
    ' case, so "modename" and "ModeName" are both accepted.
    For Each fld As Schema.View.CallRecordArchiveList.Fields In [Enum].GetValues(GetType(Schema.View.CallRecordArchiveList.Fields))
      If String.Equals(fieldName, tbl.Fn(fld), StringComparison.OrdinalIgnoreCase) OrElse
         String.Equals(fieldName, fld.ToString(), StringComparison.OrdinalIgnoreCase) Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Kind of a hack function - goes ahead and includes HH:MM format on a "duration" field
  ''' </summary>
  Private Function MinutesString(ByVal fldDuration As String) As String
    Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder(1500)
    sql.Append(" CASE")
    sql.Append(" WHEN " & fldDuration & " >= 60 ")
    sql.Append(" THEN STR(CAST(" & fldDuration & "/60 AS INT)) + ':' +  ")
    sql.Append(" RIGHT('00' + CAST(CAST((" & fldDuration & " - CAST(" & fldDuration & "/60 AS INT)*60) AS INT) AS VARCHAR), 2) ")
    sql.Append(" + ':' + right('00' + cast(cast((" & fldDuration & " - CAST(" & fldDuration & " AS INT)) * 60 as int) as varchar), 2) ")
    sql.Append(" ELSE '00:' +  RIGHT('00' + cast(cast(" & fldDuration & " as INT) as VARCHAR), 2) + ':' + ")
    sql.Append(" right('00' + cast(cast((" & fldDuration & " - CAST(" & fldDuration & " AS INT)) * 60 as int) as varchar), 2) ")
    sql.Append(" END AS ")
    Return sql.ToString
  End Function

End Class
