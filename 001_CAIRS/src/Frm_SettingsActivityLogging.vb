Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' The activity log (Common.Actions.UserActivityLog: every database change made by the users),
''' listed like FrmActivityLogMenu. The security monitor asks it for the log records of one user.
''' </summary>
Public Class Frm_SettingsActivityLogging
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(FrmActivityLogMenu.GetSettings(), e)
    End Sub

    ''' <summary>
    ''' The log records (UserActivityLog.LIST) of one user, of one source when a source is given,
    ''' logged at or before the given time (text in the current culture; empty: no limit), newest first.
    ''' Returns an empty table when the list could not be read.
    ''' </summary>
    Public Function GetRecords(ByVal userGuid As Guid, ByVal source As String, ByVal upToDate As String) As DataTable
        Dim ms As New ModelState(Common.Actions.UserActivityLog.List)
        ms.HashTable(Common.Schema.UserActivityLog.Fields.UserGUID.ToString) = userGuid
        If Not WinController.TransferControl(ms, Me, True) Then Return New DataTable
        Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return New DataTable

        Dim all As DataTable = ds.Tables(0)
        Dim result As DataTable = all.Clone()
        Dim userColumn As String = Common.Schema.UserActivityLog.Fields.UserGUID.ToString
        Dim sourceColumn As String = Common.Schema.UserActivityLog.Fields.Source.ToString
        Dim dateColumn As String = Common.Schema.UserActivityLog.Fields.Activity_Date.ToString
        Dim limit As Date
        Dim hasLimit As Boolean = Not String.IsNullOrEmpty(upToDate) AndAlso Date.TryParse(upToDate, limit)
        For Each row As DataRow In all.Rows
            If all.Columns.Contains(userColumn) AndAlso Not GuidHelper.ObjectToGuid(row(userColumn)).Equals(userGuid) Then Continue For
            If Not String.IsNullOrEmpty(source) AndAlso all.Columns.Contains(sourceColumn) AndAlso Not String.Equals(Convert.ToString(row(sourceColumn)), source, StringComparison.OrdinalIgnoreCase) Then Continue For
            If hasLimit AndAlso all.Columns.Contains(dateColumn) AndAlso Not IsDBNull(row(dateColumn)) AndAlso CDate(row(dateColumn)) > limit Then Continue For
            result.ImportRow(row)
        Next
        If result.Columns.Contains(dateColumn) Then result.DefaultView.Sort = dateColumn & " DESC"
        Return result.DefaultView.ToTable()
    End Function

    ''' <summary>The actions the activity log menu entry is checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.UserActivityLog)
    End Function

End Class
