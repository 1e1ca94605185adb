' Writes the rows ticked in the conversion table as up to three SQL scripts: INSERTs, matching
' DELETEs to undo them, and one UNION ALL query that counts imported GUIDs next to the source
' values. ExportSQL collects the file names, ExportSQL_DefaultHandler opens a writer for each name
' and walks the selected rows, and ExportSQL_DefaultRecordHandler sends each row to the insert,
' delete and compare writers, which skip any writer that is Nothing. One Hashtable of override
' values is shared by every row; its entries win over the row's own values. The rest handles
' flat-file and grid export, detailed lookup errors, and cancel or pause of the two background
' workers through m_isPause and m_bgwPauseLock.
Imports CAIRS.Util
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.CAIRS.Common.ImportActions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.ClientFacade
Imports System.IO
Imports System.ComponentModel
Imports CAIRS.ImportExternalData
Imports System.Threading
Imports Microsoft.SqlServer.MessageBox
Imports Infragistics.Win.UltraWinStatusBar
Imports Unique.CAIRS.Common.ImportActions.Filter
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Partial Public Class Frm_ImportConversion
    Inherits CAIRS.FrmGenericEditDetails

    ''' <summary>
    ''' Shows the insert, undo and compare save dialogs in that order. A non-empty insert name
    ''' pre-fills the other two with the same base name plus a suffix, so "C:\out\load.sql" suggests
    ''' "C:\out\load_UNDO" and "C:\out\load_COMPARE".
    ''' </summary>
    Private Sub ExportSQL()
        Dim dlr1 As DialogResult = SaveFileDialog_InsertSQL.ShowDialog(Me)
        If Not (SaveFileDialog_InsertSQL.FileName Is Nothing OrElse SaveFileDialog_InsertSQL.FileName = "") Then
            If (SaveFileDialog_InsertSQL.FileName.Contains(".")) Then
                SaveFileDialog_DeleteSQL.FileName = (SaveFileDialog_InsertSQL.FileName.Substring(0, SaveFileDialog_InsertSQL.FileName.LastIndexOf("."))) & "_UNDO"
                SaveFileDialog_CompareSQL.FileName = (SaveFileDialog_InsertSQL.FileName.Substring(0, SaveFileDialog_InsertSQL.FileName.LastIndexOf("."))) & "_COMPARE"
            Else
                SaveFileDialog_DeleteSQL.FileName = SaveFileDialog_InsertSQL.FileName & "_UNDO"
                SaveFileDialog_CompareSQL.FileName = SaveFileDialog_InsertSQL.FileName & "_COMPARE"
            End If
        End If
        Dim dlr2 As DialogResult = SaveFileDialog_DeleteSQL.ShowDialog(Me)
        Dim dlr3 As DialogResult = SaveFileDialog_CompareSQL.ShowDialog(Me)
        ' Stops only when all three dialogs were cancelled. A cancelled dialog leaves its name
        ' variable Nothing, and the handlers read Nothing as "skip this script".
        If ((dlr1 <> Windows.Forms.DialogResult.OK) AndAlso (dlr2 <> Windows.Forms.DialogResult.OK) AndAlso (dlr3 <> Windows.Forms.DialogResult.OK)) Then Return

        Dim strDeleteFileName As String
        Dim strInsertFileName As String
        Dim strCompareFileName As String

        If (dlr1 = Windows.Forms.DialogResult.OK) Then
            strInsertFileName = SaveFileDialog_InsertSQL.FileName
        End If
        If (dlr2 = Windows.Forms.DialogResult.OK) Then
            strDeleteFileName = SaveFileDialog_DeleteSQL.FileName
        End If
        If (dlr3 = Windows.Forms.DialogResult.OK) Then
            strCompareFileName = SaveFileDialog_CompareSQL.FileName
        End If

        ' Only a Case Else exists, so every action key uses the default handler.
        Select Case m_ActionKey
            Case Else
                ExportSQL_DefaultHandler(strInsertFileName, strDeleteFileName, strCompareFileName)
        End Select

    End Sub

    ''' <summary>
    ''' Returns whether direct SQL export should go on. "ConnectivityMain" always goes on. Otherwise
    ''' a Yes/No warning decides when the target's schema class is a view or the action's import
    ''' filter has EnableDirectSQLImport off; AndAlso binds tighter than OrElse, so the filter test
    ''' alone can trigger the warning.
    ''' </summary>
    Private Function ExportSQL_ShowWarningAndProceed() As Boolean
        ' The schema lookup runs before the action key is checked. It needs MdiParent to be a
        ' Frm_ImportMain whose model state holds a DataSet under "DataSet", or the casts throw.
        Dim schemaCl As IClsDatabaseSchema = Unique.CAIRS.Common.Schema.Utility.GetSchemaClassFromTableName(CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Tables(0).TableName)
        Select Case m_ActionKey
            Case "ConnectivityMain"
                ' no need to check the input for this one, as it is processed separately. Legacy EOR table is not supported 
                Return True
            Case Else
        End Select

        ' Old EOR table is not supported currently for the system-generated key migration. 
        If (Not schemaCl Is Nothing AndAlso (TypeOf schemaCl Is IClsDatabaseView) OrElse (Not CType(Unique.CAIRS.Common.ImportActions.ActionProperty(m_ActionKey), Unique.CAIRS.Common.ImportActions.Filter.IImportFilter).EnableDirectSQLImport)) Then
            Return (DisplayMessage.Show("Direct SQL may not work for this import. Do you still want to proceed", "Direct SQL not supported", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes)
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Opens a writer only for each non-Nothing file name, so a cancelled dialog produces no file.
    ''' It then feeds every selected row through the record handler and always closes whatever was
    ''' opened.
    ''' </summary>
    Private Sub ExportSQL_DefaultHandler(ByVal p_InsertFileName As String, ByVal p_DeleteFileName As String, ByVal p_CompareFileName As String)
        Dim sWriteInsert As StreamWriter
        Dim sWriteDelete As StreamWriter
        Dim sWriteCompare As StreamWriter
        Try
            If Not p_InsertFileName Is Nothing Then
                sWriteInsert = New StreamWriter(New FileStream(p_InsertFileName, FileMode.Create, FileAccess.Write))
                ' FileMode.Create truncates any existing file, so seeking to the end leaves the
                ' writer at position 0.
                sWriteInsert.BaseStream.Seek(0, SeekOrigin.End)
            End If
            If Not p_DeleteFileName Is Nothing Then
                sWriteDelete = New StreamWriter(New FileStream(p_DeleteFileName, FileMode.Create, FileAccess.Write))
                sWriteDelete.BaseStream.Seek(0, SeekOrigin.End)
            End If
            If Not p_CompareFileName Is Nothing Then
                sWriteCompare = New StreamWriter(New FileStream(p_CompareFileName, FileMode.Create, FileAccess.Write))
                sWriteCompare.BaseStream.Seek(0, SeekOrigin.End)
            End If

            ' The first table of the parent form's DataSet supplies the TableName and columns used
            ' in the INSERT and DELETE statements.
            Dim dtCurrTargetTable As DataTable = DirectCast(DirectCast(DirectCast(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Tables(0), DataTable)
            ' Only rows whose Select column is 'True' are exported, in the table's current row
            ' state.
            Dim dvDataView As DataView = New DataView(Me.m_dtConversion, "Select='True'", "", DataViewRowState.CurrentRows)

            ' A single table serves every row. An entry written for one row, such as the
            ' ConnectivityMain link value, stays in place for the rows after it.
            Dim tempHst As Hashtable = New Hashtable

            ProgressBar1.Visible = True
            ProgressBar1.Maximum = dvDataView.Count
            ProgressBar1.Value = 0
            For k = 0 To dvDataView.Count - 1
                ' (k = 0) marks the first record so the compare script puts no UNION ALL before
                ' its first SELECT.
                ExportSQL_DefaultRecordHandler(dvDataView(k).Row, dtCurrTargetTable, tempHst, sWriteInsert, sWriteDelete, sWriteCompare, (k = 0))
                ' The bar moves only when (k+1)*100 is a multiple of the row count. With 200 rows
                ' it moves every 2 rows; with 7 rows only at row 7. An empty view never enters the
                ' loop, so Mod never divides by zero.
                If ((k + 1) * 100 Mod dvDataView.Count = 0) Then
                    Me.ProgressBar1.Value = k + 1
                    Me.ProgressBar1.Refresh()
                End If
            Next

        Catch e As Exception
            ' Any failure is shown to the user. Statements already written stay in the files,
            ' which are closed below.
            DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
        Finally
            Me.ProgressBar1.Visible = False

            ' Closes each opened writer, flushing its buffered text. Writers left Nothing, because
            ' their dialog was cancelled or the error came before they were opened, are skipped.
            For Each sFile As StreamWriter In New StreamWriter() {sWriteInsert, sWriteDelete, sWriteCompare}
                If Not sFile Is Nothing Then
                    sFile.Close()
                End If
            Next

        End Try
    End Sub

    ''' <summary>
    ''' Passes the same row, override table, writers and first-record flag to all three writers.
    ''' Only the INSERT step differs for "ConnectivityMain".
    ''' </summary>
    Private Sub ExportSQL_DefaultRecordHandler(ByVal p_drRecord As DataRow, ByVal p_dtTargetTable As DataTable, _
                                               ByVal p_hstValuePair As Hashtable, _
                                               ByVal p_StreamInsert As StreamWriter, ByVal p_StreamDelete As StreamWriter, _
                                               ByVal p_StreamCompare As StreamWriter, ByVal p_isFirstRecord As Boolean)
        Select Case Me.m_ActionKey
            Case "ConnectivityMain"
                ExportSQL_DefaultRecordHandler_Insert_ConnectivityMain(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamInsert)
                ExportSQL_DefaultRecordHandler_Delete(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamDelete)
                ExportSQL_DefaultRecordHandler_Compare(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamCompare, p_isFirstRecord)
            Case Else
                ExportSQL_DefaultRecordHandler_Insert(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamInsert)
                ExportSQL_DefaultRecordHandler_Delete(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamDelete)
                ExportSQL_DefaultRecordHandler_Compare(p_drRecord, p_dtTargetTable, p_hstValuePair, p_StreamCompare, p_isFirstRecord)
        End Select
    End Sub

    ''' <summary>
    ''' Builds "GO", a newline, then "INSERT INTO table (c1,c2) VALUES ('v1',NULL)" over every
    ''' target column. Each value comes from the override table when it has that column name, else
    ''' from the row's column of the same name, which must exist. DBNull becomes NULL; every other
    ''' value is written as a quoted string with quotes doubled, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Sub ExportSQL_DefaultRecordHandler_Insert(ByVal p_drRecord As DataRow, ByVal p_dtTargetTable As DataTable, _
                                                   ByVal p_hstValuePair As Hashtable, _
                                                   ByVal p_StreamInsert As StreamWriter)
        If p_StreamInsert Is Nothing Then Return

        Dim stbQueryInsert As New System.Text.StringBuilder("GO" & vbNewLine & "INSERT INTO " & p_dtTargetTable.TableName & " (")
        Dim stbQueryInsertColumns As New System.Text.StringBuilder("")
        Dim stbQueryInsertValues As New System.Text.StringBuilder("")
        For Each dcCol As DataColumn In p_dtTargetTable.Columns
            ' The empty Then branch keeps the separating comma off the first column, matched by
            ' reference to Columns(0).
            If (dcCol Is p_dtTargetTable.Columns(0)) Then
            Else
                stbQueryInsertColumns.Append(",")
                stbQueryInsertValues.Append(",")
            End If
            stbQueryInsertColumns.Append(dcCol.ColumnName)
            If (p_hstValuePair.Contains(dcCol.ColumnName)) Then
                If p_hstValuePair(dcCol.ColumnName) Is DBNull.Value Then
                    stbQueryInsertValues.Append("NULL")
                Else
                    stbQueryInsertValues.Append("'" & p_hstValuePair(dcCol.ColumnName).ToString.Replace("'", "''") & "'")
                End If
            Else
                If (p_drRecord.Item(dcCol.ColumnName) Is DBNull.Value) Then
                    stbQueryInsertValues.Append("NULL")
                Else
                    stbQueryInsertValues.Append("'" & p_drRecord.Item(dcCol.ColumnName).ToString().Replace("'", "''") & "'")
                End If
            End If
        Next
        stbQueryInsert.Append(stbQueryInsertColumns)
        stbQueryInsert.Append(") VALUES (")
        stbQueryInsert.Append(stbQueryInsertValues)
        stbQueryInsert.Append(")")
        p_StreamInsert.WriteLine(stbQueryInsert.ToString)

    End Sub

    ''' <summary>
    ''' Writes "GO" and a newline, then a DELETE keyed on GUID. The GUID comes from the override
    ''' table if it has one, else from the row when the target has a GUID column. Without a GUID the
    ''' WHERE clause compares every target column with AND, using the same value rules as the
    ''' INSERT. GUID values are not quote-escaped.
    ''' </summary>
    Private Sub ExportSQL_DefaultRecordHandler_Delete(ByVal p_drRecord As DataRow, ByVal p_dtTargetTable As DataTable, _
                                                   ByVal p_hstValuePair As Hashtable, _
                                                   ByVal p_StreamDelete As StreamWriter)
        If p_StreamDelete Is Nothing Then Return

        Dim stbQueryDelete As New System.Text.StringBuilder("GO" & vbNewLine & "DELETE FROM " & p_dtTargetTable.TableName & " WHERE ")
        Dim stbQueryDeleteColumns As New System.Text.StringBuilder("")
        If p_hstValuePair.Contains("GUID") Then
            stbQueryDeleteColumns.Append("GUID='" & p_hstValuePair("GUID").ToString & "'")
        ElseIf p_dtTargetTable.Columns.Contains("GUID") Then
            stbQueryDeleteColumns.Append("GUID='" & p_drRecord.Item("GUID").ToString() & "'")
        Else
            For Each dcCol As DataColumn In p_dtTargetTable.Columns
                If (dcCol Is p_dtTargetTable.Columns(0)) Then
                Else
                    stbQueryDeleteColumns.Append(" AND ")
                End If
                stbQueryDeleteColumns.Append(dcCol.ColumnName & "=")
                If (p_hstValuePair.Contains(dcCol.ColumnName)) Then
                    If p_hstValuePair(dcCol.ColumnName) Is DBNull.Value Then
                        stbQueryDeleteColumns.Append("NULL")
                    Else
                        stbQueryDeleteColumns.Append("'" & p_hstValuePair(dcCol.ColumnName).ToString.Replace("'", "''") & "'")
                    End If
                Else
                    If (p_drRecord.Item(dcCol.ColumnName) Is DBNull.Value) Then
                        stbQueryDeleteColumns.Append("NULL")
                    Else
                        stbQueryDeleteColumns.Append("'" & p_drRecord.Item(dcCol.ColumnName).ToString().Replace("'", "''") & "'")
                    End If
                End If
            Next
        End If

        stbQueryDelete.Append(stbQueryDeleteColumns)
        p_StreamDelete.WriteLine(stbQueryDelete.ToString)

    End Sub

    ''' <summary>
    ''' Writes nothing unless the target has a GUID column. Each row becomes one parenthesised
    ''' SELECT: RecordsImported is the count of target rows with that GUID, and each conversion
    ''' column follows as a literal under its own name. Columns come from m_dtConversion, not the
    ''' target table, and DBNull becomes '' rather than NULL.
    ''' </summary>
    Private Sub ExportSQL_DefaultRecordHandler_Compare(ByVal p_drRecord As DataRow, ByVal p_dtTargetTable As DataTable, _
                                               ByVal p_hstValuePair As Hashtable, _
                                               ByVal p_StreamCompare As StreamWriter, ByVal p_isFirstRecord As Boolean)
        If p_StreamCompare Is Nothing OrElse Not p_dtTargetTable.Columns.Contains("GUID") Then Return
        ' UNION ALL goes before every SELECT except the first, so the whole file forms a single
        ' query with one result row per record.
        If (Not p_isFirstRecord) Then p_StreamCompare.WriteLine(" UNION ALL ")

        Dim stbQuery1 As New System.Text.StringBuilder("(SELECT (SELECT COUNT(GUID) FROM " & p_dtTargetTable.TableName & " WHERE GUID='")

        ' check if GUID is being provided, use that as a condition to check count
        If p_hstValuePair.Contains("GUID") Then
            stbQuery1.Append(p_hstValuePair("GUID").ToString)
        Else
            stbQuery1.Append(p_drRecord.Item("GUID").ToString())
        End If
        stbQuery1.Append("') AS RecordsImported,")
        ' A separate flag is needed because skipped columns mean the first column written may not
        ' be Columns(0).
        Dim tmpFirst As Boolean = True

        For Each dcCol As DataColumn In Me.m_dtConversion.Columns
            ' GUID, the Select column and the row-tracker column are left out of the value list.
            If dcCol.ColumnName = "GUID" OrElse dcCol.ColumnName = COLUMN_SELECT OrElse dcCol.ColumnName = CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER Then

            Else
                If (Not tmpFirst) Then
                    stbQuery1.Append(",")
                Else
                    tmpFirst = False
                End If

                If p_hstValuePair.Contains(dcCol.ColumnName) Then
                    If p_hstValuePair(dcCol.ColumnName) Is DBNull.Value Then
                        stbQuery1.Append("''")
                    Else
                        ' For Guid-typed columns, the value and column name go to
                        ' ReverseLookupDDL, and its result is written in place of the raw value.
                        If dcCol.DataType Is GetType(System.Guid) Then
                            stbQuery1.Append("'" & ReverseLookupDDL(p_hstValuePair(dcCol.ColumnName), dcCol.ColumnName).ToString().Replace("'", "''") & "'")
                        Else
                            stbQuery1.Append("'" & p_hstValuePair(dcCol.ColumnName).ToString.Replace("'", "''") & "'")
                        End If
                    End If
                Else
                    If (p_drRecord.Item(dcCol.ColumnName) Is DBNull.Value) Then
                        stbQuery1.Append("''")
                    Else
                        If dcCol.DataType Is GetType(System.Guid) Then
                            stbQuery1.Append("'" & ReverseLookupDDL(p_drRecord.Item(dcCol.ColumnName), dcCol.ColumnName).ToString().Replace("'", "''") & "'")
                        Else
                            stbQuery1.Append("'" & p_drRecord.Item(dcCol.ColumnName).ToString.Replace("'", "''") & "'")
                        End If
                    End If
                End If

                stbQuery1.Append(" AS ")
                stbQuery1.Append(dcCol.ColumnName)

            End If

        Next
        stbQuery1.Append(")")
        p_StreamCompare.WriteLine(stbQuery1.ToString())

    End Sub

    ''' <summary>
    ''' Writes an INSERT for the table built from the CrossConnect schema. When Floor, Room and Jack
    ''' are all non-null, it puts the row's GUID into the override table as LinkToCrossConnect and
    ''' writes a second INSERT for CrossJack, which follows the CrossConnect one in the script.
    ''' </summary>
    Private Sub ExportSQL_DefaultRecordHandler_Insert_ConnectivityMain(ByVal p_drRecord As DataRow, ByVal p_dtTargetTable As DataTable, _
                                                  ByVal p_hstValuePair As Hashtable, _
                                                  ByVal p_StreamInsert As StreamWriter)
        ExportSQL_DefaultRecordHandler_Insert(p_drRecord, Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New CrossConnect, False, False), p_hstValuePair, p_StreamInsert)
        If (Not p_drRecord(View.Connectivity.Fields.Floor.ToString) Is DBNull.Value AndAlso Not p_drRecord(View.Connectivity.Fields.Room.ToString) Is DBNull.Value AndAlso Not p_drRecord(View.Connectivity.Fields.Jack.ToString) Is DBNull.Value) Then
            p_hstValuePair(CrossJack.Fields.LinkToCrossConnect.ToString) = p_drRecord("GUID")
            ExportSQL_DefaultRecordHandler_Insert(p_drRecord, Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New CrossJack, False, False), p_hstValuePair, p_StreamInsert)
        End If
    End Sub

    ''' <summary>
    ''' Hands the in-progress conversion table to the flat-file export.
    ''' </summary>
    Private Sub btnExportUnsavedToFlatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportUnsavedToFlatFile.Click

        ExportFailedToFlatFile(Me.m_dtConversion)

    End Sub

    ''' <summary>
    ''' Hands the first table of the saved data set to the same flat-file export.
    ''' </summary>
    Private Sub btnExportSavedToFlatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportSavedToFlatFile.Click
        ExportFailedToFlatFile(Me.m_dsSaved.Tables(0))
    End Sub

    ''' <summary>
    ''' Adds the conversion, failed and saved grids, with their captions, after whatever the base
    ''' class adds.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.ugrProjectedData, "Conversion Data"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.ugrFailed, "Failed Data"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.ugrSavedData, "Saved Data"))
    End Sub

    ''' <summary>
    ''' Returns the source table unchanged whatever the action.
    ''' </summary>
    Private Function CustomDataTransform(ByVal dtSrc As DataTable, ByVal strAction As String) As DataTable
        Return dtSrc
    End Function

    ''' <summary>
    ''' Reads the setting from the main import form on every access, so a change takes effect at
    ''' once.
    ''' </summary>
    Private ReadOnly Property IsDetailedLookupErrorEnabled As Boolean
        Get
            Return ImportMainForm.DetailedLookupErrorsEnabled
        End Get
    End Property

    ''' <summary>
    ''' Shows the accumulated report only while detailed lookup errors are enabled; otherwise only a
    ''' notice appears.
    ''' </summary>
    Private Sub btnViewDetailedLookupErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewDetailedLookupErrors.Click
        If IsDetailedLookupErrorEnabled = True Then
            DetailedLookupErrorHelper.ShowReport()
        Else
            DisplayMessage.ShowMessage("Detailed Lookup Errors disabled.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Creates the helper on first use and keeps it in m_DetailedLookupErrorHelper, so every
    ''' AddDetailedError call and the report share one instance.
    ''' </summary>
    Private ReadOnly Property DetailedLookupErrorHelper() As DetailedLookupErrorHelper
        Get
            If IsNothing(m_DetailedLookupErrorHelper) = True Then
                m_DetailedLookupErrorHelper = New DetailedLookupErrorHelper
            End If
            Return m_DetailedLookupErrorHelper
        End Get
    End Property

    ''' <summary>
    ''' Each overload forwards to the helper only while detailed errors are enabled; nothing is
    ''' recorded while they are off.
    ''' </summary>
    Private Sub AddDetailedError(ByVal dt As DataTable, ByVal hst As Hashtable, ByVal col As DataColumn)
        If IsDetailedLookupErrorEnabled = True Then
            DetailedLookupErrorHelper.Add(dt, hst, col)
        End If
    End Sub

    Private Sub AddDetailedError(ByVal dv As DataView, ByVal hst As Hashtable, ByVal col As DataColumn)
        If IsDetailedLookupErrorEnabled = True Then
            DetailedLookupErrorHelper.Add(dv, hst, col)
        End If
    End Sub

    Private Sub AddDetailedError(ByVal dv As DataView, ByVal val As String, ByVal col As DataColumn)
        If IsDetailedLookupErrorEnabled = True Then
            DetailedLookupErrorHelper.Add(dv, val, col)
        End If
    End Sub

    ''' <summary>
    ''' The result of DoCancel is ignored, so the progress panel is hidden even when the user
    ''' declines to cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DoCancel()
        PauseCancelVisible(False)
    End Sub

    ''' <summary>
    ''' Returns False only when the user answers No, and True when no worker is busy or cancellation
    ''' went ahead. The build worker is checked first, and only one worker is cancelled per call.
    ''' CancelAsync only sets the worker's cancellation request, and the following Sleep blocks the
    ''' UI thread.
    ''' </summary>
    Private Function DoCancel(Optional ByVal p_suppressPrompt As Boolean = False) As Boolean

        If bgwBuildConversion.IsBusy Then
            If p_suppressPrompt OrElse DisplayMessage.Show("Are you sure you want to cancel", "Confirm cancellation", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                bgwBuildConversion.CancelAsync()
                ' Clearing m_isPause before ReleasePause lets a worker waiting in CheckPause leave
                ' its While loop on the pulse instead of waiting again.
                m_isPause = False
                btnPauseResume.Text = "Pause"
                RemoveGridSource()
                ReleasePause()
                System.Threading.Thread.Sleep(1000)
            Else
                Return False
            End If

        ElseIf bgwImport.IsBusy Then
            If p_suppressPrompt OrElse DisplayMessage.Show("Are you sure you want to cancel", "Confirm cancellation", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                bgwImport.CancelAsync()
                m_isPause = False
                btnPauseResume.Text = "Pause"
                RemoveGridSource()
                ReleasePause()
                ' The wait here is 3000 ms, against 1000 ms for the build worker.
                System.Threading.Thread.Sleep(3000)

            Else
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub btnPauseResume_Click(sender As Object, e As EventArgs) Handles btnPauseResume.Click
        ' Pausing only sets the flag, so a worker stops at its next CheckPause call. Resuming
        ' clears the flag before pulsing for the same reason as in DoCancel.
        m_isPause = Not m_isPause

        If m_isPause Then
            btnPauseResume.Text = "Resume"

            ' " [Paused]" is appended to the current status; resuming clears the whole status
            ' text.
            stbFormStatus.Text &= " [Paused]"
            Me.RefreshGridDefault()
        Else
            RemoveGridSource()
            ReleasePause()
            btnPauseResume.Text = "Pause"

            stbFormStatus.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Called from worker code. The unlocked check skips locking when not paused. Monitor.Wait
    ''' releases the lock while blocked and takes it back when pulsed, and the While loop re-checks
    ''' the flag after every wake-up.
    ''' </summary>
    Public Sub CheckPause()
        If m_isPause Then
            SyncLock m_bgwPauseLock
                While m_isPause
                    Monitor.Wait(m_bgwPauseLock)
                End While
            End SyncLock

        End If
    End Sub


    ''' <summary>
    ''' Wakes every thread blocked in CheckPause. Monitor.PulseAll must be called while holding the
    ''' lock, hence the SyncLock.
    ''' </summary>
    Public Sub ReleasePause()
        SyncLock m_bgwPauseLock
            Monitor.PulseAll(m_bgwPauseLock)
        End SyncLock
    End Sub

    Public Sub PauseCancelVisible(ByVal p_isVisible As Boolean)
        Me.pnlProgress.Visible = p_isVisible
    End Sub

    ''' <summary>
    ''' Closing asks to cancel any running worker, and answering No keeps the form open.
    ''' </summary>
    Private Sub Frm_ImportConversion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not DoCancel() Then
            e.Cancel = True
        End If
    End Sub

End Class
