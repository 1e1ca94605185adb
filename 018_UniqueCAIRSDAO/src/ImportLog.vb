' Keeps a log of imports, with one ImportLogMain row per import and ImportLogDetail rows for each
' record that import created, and lets callers list, delete or undo those imports. ImportLogAction
' writes the log: it inserts the main row from a DataTable held in the model state, then appends a
' detail row numbered after the existing ones. ManageCustomActionKey sends the list, delete,
' delete-all and undo keys to their handlers. Undo reads the main row's DeleteAction key and
' replays it through DAOEntry for each detail record, newest first. It removes each detail row as
' its record is undone and deletes the main row only when every record succeeded. Every delete
' path removes detail rows before main rows.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions


Public Class ImportLog
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsHelper As New DAOBaseHelper(New Common.Actions.ImportDependencyQuery, "ImportDependencyQuery")
        Return settingsHelper
    End Function


    ''' <summary>
    ''' Only the four keys below are handled; any other key reaching this override falls through and
    ''' nothing is done, since there is no Case Else.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Select Case p_modelState.ActionKey

            Case "ImportLog.LIST"
                DoList_Custom(p_modelState)
            Case "ImportLog.DELETE"
                DoDelete_Custom(p_modelState)
            Case "ImportLog.DELETE.DeleteAll"
                DoDeleteAll(p_modelState)
            Case "ImportLog.DELETE.Undo"
                DoUndo(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' Lists every import, newest first, with its project name and action, its date and
    ''' description, and the number of its detail rows still on record. The result goes into
    ''' HashTable("DataSet"), with column captions formatted for display.
    ''' </summary>
    Private Sub DoList_Custom(p_modelState As ModelState)

        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection

        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("SELECT ")
        cmdBuilder.AddRawSQLText(New ImportLogMain().Fn(ImportLogMain.Fields.GUID, True))
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(ImportProject.Fields.ProjectName.ToString)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(ImportProject.Fields.Action.ToString)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(ImportLogMain.Fields.ActivityDate.ToString)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(New ImportLogMain().Fn(ImportLogMain.Fields.Description, True))
        cmdBuilder.AddCommaToSQLText()
        ' This correlated subquery counts the detail rows still pointing at each main row. DoUndo
        ' deletes a detail row only once its record has been undone, so after a partly failed undo
        ' this count shows how many records remain.
        cmdBuilder.AddRawSQLText("(SELECT COUNT(*) FROM ")
        cmdBuilder.AddRawSQLText("ImportLogDetail")
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddRawSQLText(New ImportLogDetail().Fn(ImportLogDetail.Fields.ImportLogMainGUID, False))
        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText(New ImportLogMain().Fn(ImportLogMain.Fields.GUID, True))
        cmdBuilder.AddRawSQLText(")")
        cmdBuilder.AddRawSQLText(" AS PendingUndoRecords")
        cmdBuilder.AddRawSQLText(" FROM ")
        cmdBuilder.AddRawSQLText("ImportLogMain")

        ' An outer join keeps log entries whose project row is missing; their project columns come
        ' back as NULL instead of the entry being dropped.
        cmdBuilder.AddRawSQLText(" LEFT OUTER JOIN ")
        cmdBuilder.AddRawSQLText(ImportProject.TblName)
        cmdBuilder.AddRawSQLText(" ON ")
        cmdBuilder.AddRawSQLText(ImportLogMain.Fields.ImportProjectGUID.ToString)
        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText(New ImportProject().Fn(ImportProject.Fields.GUID, True))

        cmdBuilder.AddRawSQLText(" ORDER BY ")
        cmdBuilder.AddRawSQLText(ImportLogMain.Fields.ActivityDate.ToString)
        cmdBuilder.AddRawSQLText(" DESC")

        Dim ds As New DataSet
        helper.FillDataset(ds, cmdBuilder.BuildDbCommand)
        For Each column As DataColumn In ds.Tables(0).Columns
            column.Caption = StringManip.FormatVariableNameForDisplay(column.ColumnName)
        Next
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Clears the whole log with no filter. Detail rows are deleted first so that no detail row is
    ''' left pointing at a main row that is already gone.
    ''' </summary>
    Private Sub DoDeleteAll(ByVal p_modelState As ModelState)

        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection

        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("DELETE FROM ")
        cmdBuilder.AddRawSQLText("ImportLogDetail")
        helper.DB.ExecuteNonQuery(cmdBuilder.BuildDbCommand)

        cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("DELETE FROM ")
        cmdBuilder.AddRawSQLText("ImportLogMain")
        helper.DB.ExecuteNonQuery(cmdBuilder.BuildDbCommand)

    End Sub
    ''' <summary>
    ''' Removes the log entries for the import whose GUID is in HashTable("GUID"), detail rows
    ''' first, then the main row. The imported records themselves are left untouched.
    ''' </summary>
    Private Sub DoDelete_Custom(ByVal p_modelState As ModelState)

        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection

        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("DELETE FROM ")
        cmdBuilder.AddRawSQLText("ImportLogDetail")

        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddRawSQLText(Schema.ImportLogDetail.Fields.ImportLogMainGUID.ToString)

        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText("@GUID")


        Dim deleteDetailCommand As DbCommand = cmdBuilder.BuildDbCommand
        ' The parameter is attached after BuildDbCommand, so each built command needs its own
        ' @GUID parameter; the second delete below repeats this step.
        helper.DB.AddInParameter(deleteDetailCommand, "@GUID", DbType.String, p_modelState.HashTable("GUID").ToString)
        helper.DB.ExecuteNonQuery(deleteDetailCommand)

        cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("DELETE FROM ")
        cmdBuilder.AddRawSQLText("ImportLogMain")

        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddRawSQLText(Schema.ImportLogMain.Fields.GUID.ToString)

        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText("@GUID")


        Dim deleteMainCommand As DbCommand = cmdBuilder.BuildDbCommand
        helper.DB.AddInParameter(deleteMainCommand, "@GUID", DbType.String, p_modelState.HashTable("GUID").ToString)
        helper.DB.ExecuteNonQuery(deleteMainCommand)

    End Sub

    ''' <summary>
    ''' Undoes one import, named by HashTable("GUID"), by running its stored delete action against
    ''' each record it logged.
    ''' </summary>
    Private Sub DoUndo(ByVal p_modelState As ModelState)

        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection

        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)

        cmdBuilder.AddRawSQLText("SELECT ")
        cmdBuilder.AddRawSQLText(ImportLogMain.Fields.DeleteAction.ToString)
        cmdBuilder.AddRawSQLText(" FROM ")
        cmdBuilder.AddRawSQLText("ImportLogMain")
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddRawSQLText(ImportLogMain.Fields.GUID.ToString)
        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText("@GUID")

        Dim actionCommand As DbCommand = cmdBuilder.BuildDbCommand
        helper.DB.AddInParameter(actionCommand, "@GUID", DbType.String, p_modelState.HashTable("GUID").ToString)
        ' If no main row matches the GUID, Rows(0) throws here, before any record is touched.
        Dim action As String = helper.FillDataTable(actionCommand, "ImportLogMain").Rows(0).Item(0).ToString

        'Get the detail rows
        cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)

        ' Sorting by RecordOrder descending undoes records in reverse of the order they were
        ' logged; for example, orders 1, 2, 3 are undone as 3, 2, 1.
        cmdBuilder.AddRawSQLText("SELECT * FROM ")
        cmdBuilder.AddRawSQLText("ImportLogDetail")
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.ImportLogMainGUID.ToString)
        cmdBuilder.AddRawSQLText("=")
        cmdBuilder.AddRawSQLText("@GUID")

        cmdBuilder.AddRawSQLText(" ORDER BY ")
        cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.RecordOrder.ToString)
        cmdBuilder.AddRawSQLText(" DESC")
        Dim detailsCommand As DbCommand = cmdBuilder.BuildDbCommand
        helper.DB.AddInParameter(detailsCommand, "@GUID", DbType.String, p_modelState.HashTable("GUID").ToString)
        Dim dt_details As DataTable = helper.FillDataTable(detailsCommand, "ImportLogDetail")

        Dim lastError As Exception = Nothing

        ' One ModelState, keyed by the stored DeleteAction, is reused for every record; only its
        ' "GUID" entry changes between iterations.
        Dim p_modelStateUndo As New ModelState(action)
        Dim l_privileges As New Privileges

        For Each detail_row As DataRow In dt_details.Rows
            ' The first column of the SELECT * row is taken as the record's GUID. It is used both
            ' for the undo request and for matching RecordGUID in the delete below.
            p_modelStateUndo.HashTable("GUID") = detail_row.Item(0)
            Try
                DAOEntry.ProcessRequest(p_modelStateUndo, l_privileges)

                cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)

                cmdBuilder.AddRawSQLText("DELETE FROM ")
                cmdBuilder.AddRawSQLText("ImportLogDetail")

                cmdBuilder.AddRawSQLText(" WHERE ")
                cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.RecordGUID.ToString)

                cmdBuilder.AddRawSQLText("=")
                cmdBuilder.AddRawSQLText("@RecordGUID")


                Dim deleteDetailCommand As DbCommand = cmdBuilder.BuildDbCommand
                helper.DB.AddInParameter(deleteDetailCommand, "@RecordGUID", DbType.String, detail_row.Item(0).ToString)
                ' The detail row is deleted only after ProcessRequest returns without error, so
                ' records that fail stay logged and a later undo can retry them.
                helper.DB.ExecuteNonQuery(deleteDetailCommand)

            Catch ex As Exception
                ' Only the first failure is kept, and the loop goes on with the remaining records
                ' instead of stopping.
                If lastError Is Nothing Then lastError = ex

            End Try
        Next

        ' Post-processing runs even when some records failed to undo.
        DoUndo_PostProcess(action, l_privileges)

        ' The main row is removed only when every record was undone. Otherwise it stays, together
        ' with the failed detail rows, and the first error is raised to the caller.
        If lastError Is Nothing Then
            cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)

            cmdBuilder.AddRawSQLText("DELETE FROM ")
            cmdBuilder.AddRawSQLText("ImportLogMain")

            cmdBuilder.AddRawSQLText(" WHERE ")
            cmdBuilder.AddRawSQLText(ImportLogMain.Fields.GUID.ToString)

            cmdBuilder.AddRawSQLText("=")
            cmdBuilder.AddRawSQLText("@GUID")


            Dim deleteMainCommand As DbCommand = cmdBuilder.BuildDbCommand
            helper.DB.AddInParameter(deleteMainCommand, "@GUID", DbType.String, p_modelState.HashTable("GUID").ToString)
            helper.DB.ExecuteNonQuery(deleteMainCommand)

        Else
            Throw lastError
        End If

    End Sub

    ''' <summary>
    ''' Runs follow-up work after an undo, chosen by the delete action key. Only
    ''' "BillingAccount.DELETE" has a step, the address cleanup; every other key does nothing.
    ''' </summary>
    Public Sub DoUndo_PostProcess(ByVal strDeleteActionKey As String, ByVal privileges As CAIRS.Common.Privileges)

        Select Case strDeleteActionKey

            Case "BillingAccount.DELETE"
                DoUndo_PostProcess_AddressCleanup(privileges)
        End Select


    End Sub

    Public Sub DoUndo_PostProcess_AddressCleanup(ByVal privileges As CAIRS.Common.Privileges)

        ' The request carries no hashtable entries, only the action key and the caller's
        ' privileges.
        Dim p_modelStateUndo As New ModelState("Address.DELETE.CLEANUP")
        DAOEntry.ProcessRequest(p_modelStateUndo, privileges)

    End Sub

    ''' <summary>
    ''' Records one imported record. The model state must hold the record's Guid under
    ''' "ImportExternalData.Log.RecordGUID" and a DataTable under
    ''' "ImportExternalData.Log.ImportLogMainTable"; the table's first row is the main log row. If
    ''' either is missing, the method throws before any SQL runs.
    ''' </summary>
    Public Sub ImportLogAction(ByVal p_modelState As ModelState)

        Dim helper As New DAOHelper
        Dim conn As DbConnection = helper.DB.CreateConnection

        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helper)

        Dim recGUID As Guid
        Dim dataRow_ImportLogMain As DataRow

        With p_modelState

            If .HashTable.Contains("ImportExternalData.Log.RecordGUID") Then
                recGUID = CType(.HashTable("ImportExternalData.Log.RecordGUID"), Guid)
            Else
                Throw New Exception("RecordGUID not present")
            End If

            If .HashTable.Contains("ImportExternalData.Log.ImportLogMainTable") Then
                Dim dt As DataTable = .HashTable("ImportExternalData.Log.ImportLogMainTable")
                dataRow_ImportLogMain = dt.Rows(0)
            Else
                Throw New Exception("ImportLogMain datarow not present")
            End If

        End With

        cmdBuilder.AddRawSQLText("INSERT INTO ")
        cmdBuilder.AddRawSQLText("ImportLogMain")

        Dim columns As String = ""
        Dim values As String = ""
        Dim parameterValues As New List(Of String)
        ' Each column becomes a bracketed name, with "]" doubled, and a numbered parameter. For
        ' example, columns GUID, Description and ActivityDate give
        ' "[GUID],[Description],[ActivityDate]" and
        ' "@ImportLogValue0,@ImportLogValue1,@ImportLogValue2". Every value is passed as a string.
        For Each column As DataColumn In dataRow_ImportLogMain.Table.Columns
            columns &= ",[" & column.ColumnName.Replace("]", "]]") & "]"
            values &= ",@ImportLogValue" & parameterValues.Count
            If column.ColumnName = ImportLogMain.Fields.ActivityDate.ToString Then
                ' ActivityDate takes the current local time in an invariant ISO-style format with
                ' milliseconds, not the value in the row.
                parameterValues.Add(Date.Now.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture))
            Else
                parameterValues.Add(dataRow_ImportLogMain(column).ToString)
            End If

        Next

        ' Substring(1) drops the leading comma. A table with no columns leaves an empty string
        ' here, and Substring(1) then throws.
        cmdBuilder.AddRawSQLText("(" & columns.Substring(1) & ")")
        cmdBuilder.AddRawSQLText(" VALUES ")
        cmdBuilder.AddRawSQLText("(" & values.Substring(1) & ")")


        ' Any exception from the main-row insert is discarded, and execution goes on to the detail
        ' insert.
        Try
            Dim insertCommand As DbCommand = cmdBuilder.BuildDbCommand
            For i As Integer = 0 To parameterValues.Count - 1
                helper.DB.AddInParameter(insertCommand, "@ImportLogValue" & i, DbType.String, parameterValues(i))
            Next
            helper.DB.ExecuteNonQuery(insertCommand)
        Catch ex1 As Exception
        End Try

        ' The detail row is written with INSERT ... SELECT so its RecordOrder is computed in the
        ' database. MAX over no rows is NULL, so ISNULL yields 1 for the first record; with orders
        ' 1 and 2 already present, the next is 3. DoUndo sorts on this order.
        cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
        cmdBuilder.AddRawSQLText("INSERT INTO ")
        cmdBuilder.AddRawSQLText("ImportLogDetail")
        cmdBuilder.AddRawSQLText(" (")
        cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.RecordGUID.ToString)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.ImportLogMainGUID.ToString)
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(ImportLogDetail.Fields.RecordOrder.ToString)
        cmdBuilder.AddRawSQLText(") SELECT ")
        cmdBuilder.AddRawSQLText("'" & recGUID.ToString & "'")
        cmdBuilder.AddCommaToSQLText()
        Dim mainID As String = dataRow_ImportLogMain(ImportLogMain.Fields.GUID.ToString).ToString
        cmdBuilder.AddRawSQLText("@MainID")
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText("ISNULL(MAX(" & ImportLogDetail.Fields.RecordOrder.ToString & ")+1,1) FROM ImportLogDetail WHERE " & _
                                 ImportLogDetail.Fields.ImportLogMainGUID.ToString & "=@MainID")

        ' As with the main row, a failed detail insert is discarded.
        Try
            Dim detailCommand As DbCommand = cmdBuilder.BuildDbCommand
            helper.DB.AddInParameter(detailCommand, "@MainID", DbType.String, mainID)
            helper.DB.ExecuteNonQuery(detailCommand)
        Catch ex As Exception
        End Try

    End Sub


End Class
