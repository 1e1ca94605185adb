' Imports the selected rows of the conversion grid on a background worker and sorts each row into
' saved or failed results. The default handler groups rows into multi-action model states of at
' most m_Batch_Import_Limit entries and sends each batch through WinController.TransferControl.
' The organization handler points each child at its parent's GUID, then saves depth-first, so a
' child is saved only after its parent. Progress goes through bgwImport to the progress bar and
' status line, and post-processing depends on the project's Action. The shared state is
' m_dtConversion, the saved and failed tables, dvOrg and m_orgProcessedRows; the form also has
' grid selection buttons and CSV export of failed rows.
Imports ImportHelper.WizardCode
Imports ImportHelper

Imports Microsoft.SqlServer.MessageBox

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Imports System.IO
Imports Unique.Utilities


Partial Public Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

#Region "Private Variables"

    ' This is the limit for the number of records to be sent to SavePages at one time

    ' Organization rows already saved or recorded as failed in the current import
    Private m_orgProcessedRows As New List(Of DataRow)

#End Region

#Region "Import Handlers"

#Region "Import Handler for Generic flat conversion"
    'This is a generic function that should handle most of the flat conversion objects
    Private Sub ImportHandler_Default()
        ' The save action key comes from the Action field of the project's first details row, and
        ' every row in this run uses it.
        Dim SaveAction As String = ImportActions.ActionProperty(CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(ImportProject.Fields.Action.ToString).ToString()).SaveActionKey

        ' This holds the current batch; the same two flags are set again whenever a new batch is
        ' started below.
        Dim ms As New ModelState("Maintenance.PerformMultipleActions")
        ms.HashTable("ThrowErrorForAllActions") = True
        ms.HashTable("RecordFirstOccurringException") = True
        Dim recordsToBeDeleted As New List(Of Integer)

        ' The scan finds the lowest-index selected row. The main loop runs backward, so this row
        ' is visited last and marks where the final partial batch must be sent. For example, with
        ' rows 2, 5 and 7 selected, selectedRowIndex is 2 and the loop visits 7, 5, 2.
        Dim selectedRowIndex As Integer = -1
        For i As Integer = 0 To m_dtConversion.Rows.Count - 1
            If CType(m_dtConversion.Rows(i)(COLUMN_SELECT), Boolean) = True Then
                selectedRowIndex = i
                Exit For
            End If
        Next

        ' With nothing selected the grid is left untouched.
        If selectedRowIndex < 0 Then Exit Sub

        For i As Integer = m_dtConversion.Rows.Count - 1 To 0 Step -1
            ' Cancelling stops the loop, but rows already handled are still removed by the loop at
            ' the end of the method.
            If bgwImport.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Exit For 'Do not return in finally block

            CheckPause()

            If CType(m_dtConversion.Rows(i)(COLUMN_SELECT), Boolean) = True Then
                ' Clone copies only the schema, so each row gets its own one-row dataset with the
                ' columns the save action expects.
                Dim modelStateDataTable As DataTable = CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Tables(0).Clone()
                Dim modelStateDataSet As New DataSet()
                modelStateDataSet.Tables.Add(modelStateDataTable)

                Dim conversionRow As DataRow = m_dtConversion.Rows(i)
                Dim dms As New ModelState(SaveAction)
                dms.HashTable.Add("DataSet", modelStateDataSet)
                ' REC_INDEX stores the grid index so each result can be mapped back to its
                ' conversion row after the batch returns.
                dms.HashTable.Add(REC_INDEX, i)

                Dim modelStateRow As DataRow = modelStateDataTable.NewRow
                For Each dataColumn As DataColumn In modelStateDataTable.Columns
                    ' Columns are matched by name, so the conversion table must contain every
                    ' column of the model-state table.
                    modelStateRow(dataColumn) = conversionRow(dataColumn.ColumnName)
                Next
                modelStateDataTable.Rows.Add(modelStateRow)

                Try
                    ModelStatePreProcess(dms, i = selectedRowIndex)
                    ' A full batch is sent at the end of the same pass, so the count check
                    ' normally succeeds; the OrElse makes sure the last selected row is never left
                    ' out.
                    If ms.ModelList.Count < m_Batch_Import_Limit OrElse i = selectedRowIndex Then
                        ms.ModelList.Add(dms)
                    End If
                Catch ex As Exception
                    PopUpException(ex)
                    Dim j As Integer = CType(dms.HashTable(REC_INDEX), Integer)

                    ' The status is written only when it is empty, so an existing message is kept;
                    ' the row then goes to the failed set and is never added to the batch.
                    If m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS) Is DBNull.Value OrElse m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS) Is Nothing OrElse _
                    m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS).ToString() = "" Then
                        AddExceptionMessage(m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS), ex)
                    End If

                    m_dtConversion.Rows(j)(COLUMN_SELECT) = False
                    m_dsFailed.Tables(0).Rows.Add(m_dtConversion.Rows(j).ItemArray)
                    recordsToBeDeleted.Add(j)
                End Try
            End If

            ' A batch is sent when it reaches the limit or at the last selected row. For example,
            ' a limit of 50 with 120 selected rows gives batches of 50, 50 and 20.
            If ms.ModelList.Count = m_Batch_Import_Limit OrElse i = selectedRowIndex Then

                ' This stays empty unless the whole call throws without recording FirstErrorIndex;
                ' in that case every row in the batch gets the network-error text.
                Dim exceptionMessage As Object = ""
                Try
                    WinController.TransferControl(ms, Me, False)
                Catch ex As Exception
                    PopUpException(ex)
                    ' When FirstErrorIndex is present, the failure is read per row from each model
                    ' state's Exception instead.
                    If Not ms.HashTable.ContainsKey("FirstErrorIndex") Then
                        AddExceptionMessage(exceptionMessage, ex)
                    End If
                End Try

                ' A batch-level error fails every row, a per-model exception fails only that row,
                ' and all other rows count as saved; each row is queued for removal from the grid.
                For Each modeState As ModelState In ms.ModelList

                    Dim j As Integer = CType(modeState.HashTable(REC_INDEX), Integer)
                    If exceptionMessage.ToString() <> "" Then
                        m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS) = "Network error: can be possibly fixed by reducing " & _
                                                                       "the batch import limit. " & vbNewLine & exceptionMessage.ToString()
                        m_dtConversion.Rows(j)(COLUMN_SELECT) = False
                        m_dsFailed.Tables(0).Rows.Add(m_dtConversion.Rows(j).ItemArray)
                    ElseIf modeState.Exception IsNot Nothing Then
                        PopUpException(modeState.Exception)
                        AddExceptionMessage(m_dtConversion.Rows(j)(COLUMN_IMPORT_STATUS), modeState.Exception)
                        m_dtConversion.Rows(j)(COLUMN_SELECT) = False
                        m_dsFailed.Tables(0).Rows.Add(m_dtConversion.Rows(j).ItemArray)
                    Else
                        m_dsSaved.Tables(0).Rows.Add(m_dtConversion.Rows(j).ItemArray)
                    End If
                    recordsToBeDeleted.Add(j)
                Next

                ' At i = 0 the loop is ending, so no new batch is needed.
                If i > 0 Then
                    ms = New ModelState("Maintenance.PerformMultipleActions")
                    ms.HashTable("ThrowErrorForAllActions") = True
                    ms.HashTable("RecordFirstOccurringException") = True
                End If


                ' Collection is forced after each batch to release the per-row datasets.
                System.GC.Collect()
            End If

            ' i counts down, so the ProgressChanged handler shows Maximum - i.
            bgwImport.ReportProgress(0, i)
        Next i

        'remove back-to-front to avoid index shifting problem
        recordsToBeDeleted.Sort()
        ' For example, queued indices 7, 5, 2 become 2, 5, 7 after sorting and are removed as 7,
        ' 5, 2.
        For i As Integer = recordsToBeDeleted.Count - 1 To 0 Step -1
            m_dtConversion.Rows.RemoveAt(recordsToBeDeleted(i))
        Next


    End Sub

    'ExceptionObject may contain the line and character no in which the error occured 
    Private Sub AddExceptionMessage(ByRef Item As Object, ByVal ExceptionObject As Exception)
        ' Item is ByRef; a grid cell passed here is copied in and written back by VB, so the cell
        ' itself receives the text.
        If Item Is Nothing OrElse Item Is DBNull.Value Then
            Item = ""
        End If

        Dim ex As Exception = ExceptionObject
        Dim count As Integer = 0
        ' The message and stack trace are appended for the exception and then each inner
        ' exception. The counter limits the chain to 101 levels (levels 0 to 100).
        Do
            Item = Item.ToString & ex.Message & vbNewLine & ex.StackTrace & vbNewLine
            If ex.InnerException Is Nothing Then Exit Do
            ex = ex.InnerException
            count += 1
        Loop Until count > 100

    End Sub
#End Region

#Region "Import Handler for Organization flat conversion"
    'Special case for organization flat conversion
    Private Sub ImportHandler_Organization()

        ' Only selected rows are in the view, and it is sorted by ParentID, so FindRows(id)
        ' returns the selected rows whose ParentID equals that id, that is, the children.
        dvOrg = New DataView(m_dtConversion, "Select=TRUE", ImportHelper.Constants.Organization.ParentID.ToString, DataViewRowState.CurrentRows)
        m_orgProcessedRows = New List(Of DataRow)

        ' Case-sensitive comparison makes FindRows match IDs only when their case is identical.
        m_dtConversion.CaseSensitive = True

        ' Collapse all parent Rows and replace NewExternalParentID with OrgData.GUID to avoid "can't find parent" error
        For i As Integer = 0 To dvOrg.Count - 1
            ' Each selected row's children get the parent's GUID in ParentId, so the save can
            ' reference a parent that already exists.
            Dim dr As DataRowView = dvOrg.Item(i)
            Dim drArray As DataRowView() = dvOrg.FindRows(dr(ImportHelper.Constants.Organization.ID.ToString))
            Dim j As Integer = 0
            While (j < drArray.Length)
                Dim drChild As DataRowView = drArray(j)
                drChild(OrgData.Fields.ParentId.ToString) = dr(OrgData.Fields.GUID.ToString)
                j += 1
            End While
        Next

        For Each dr As DataRow In m_dtConversion.Rows
            If bgwImport.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Exit For 'Do not return in finally block

            CheckPause()

            If CType(dr(COLUMN_SELECT), Boolean) Then
                ' A traversal starts from a selected row when the association or default table
                ' supplies a parent, or when neither does and the row has no parent. Otherwise the
                ' row is reached only through its parent's traversal; m_orgProcessedRows prevents
                ' it from being saved twice.
                If (m_dtAssoc.Rows(0)(OrgData.Fields.ParentId.ToString) IsNot DBNull.Value OrElse m_dtDefault.Rows(0)(OrgData.Fields.ParentId.ToString) IsNot DBNull.Value) OrElse _
                   (m_dtAssoc.Rows(0)(OrgData.Fields.ParentId.ToString) Is DBNull.Value AndAlso m_dtDefault.Rows(0)(OrgData.Fields.ParentId.ToString) Is DBNull.Value AndAlso _
                    dr(OrgData.Fields.ParentId.ToString) Is DBNull.Value) Then
                    OrganizationSaveDFS(dr, True, "")
                End If
            End If

        Next

        ' Only rows that were visited are removed; selected rows that no traversal reached stay in
        ' the grid.
        For i As Integer = m_dtConversion.Rows.Count - 1 To 0 Step -1
            If m_orgProcessedRows.Contains(m_dtConversion.Rows(i)) Then
                m_dtConversion.Rows.RemoveAt(i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' A recursive depth-first save. When processChildRows is True the row is saved; the children
    ''' then get True only if that save succeeded. When it is False the row and its whole subtree
    ''' are marked failed, naming failedOrganization, and none of them are saved.
    ''' </summary>
    Private Sub OrganizationSaveDFS(ByVal drRoot As DataRow, Optional ByVal processChildRows As Boolean = True, Optional ByVal failedOrganization As String = "")
        If bgwImport.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Exit Sub 'Do not return in finally block

        CheckPause()
        ' A row reached both from the root loop and from its parent's recursion is handled only
        ' once.
        If m_orgProcessedRows.Contains(drRoot) Then Exit Sub

        If processChildRows = False Then
            m_orgProcessedRows.Add(drRoot)
            '"Failed" status of a child record is "because the parent record is not saved"
            drRoot(COLUMN_IMPORT_STATUS) = "Failed because """ & failedOrganization & """ was not saved successfully"
            drRoot(COLUMN_SELECT) = False
            m_dtFailedConversion.Rows.Add(drRoot.ItemArray)
            ' Select is restored to True; the final loop in ImportHandler_Organization removes
            ' this row from the conversion grid as processed; the copy already placed in the failed table keeps
            ' Select = False.
            drRoot(COLUMN_SELECT) = True
            Dim drArray As DataRowView() = dvOrg.FindRows(drRoot(ImportHelper.Constants.Organization.ID.ToString))
            Dim i As Integer = 0
            While (i < drArray.Length)
                Dim dr As DataRowView = drArray(i)
                OrganizationSaveDFS(dr.Row, False, failedOrganization)
                i += 1
            End While
        Else
            ' An unselected row is skipped, and its children are not visited along this path.
            If CType(drRoot(COLUMN_SELECT), Boolean) = False Then Exit Sub
            m_orgProcessedRows.Add(drRoot)

            ' Rows(0) below refers to this new row, so the copied OrgData table must start with no
            ' rows.
            Dim modelStateDataSet As DataSet = CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Copy()
            ' Build DataRow from DataTable output from EDIT
            Dim rwOrg As DataRow = modelStateDataSet.Tables("OrgData").NewRow()
            For Each dc As DataColumn In rwOrg.Table.Columns

                ' Depth is 0 for peer rows and 1 otherwise, and the default organization's depth
                ' is added later. For example, with a default depth of 2, a non-peer row gets 3
                ' and a peer row gets 2.
                If (dc.ColumnName = OrgData.Fields.DepthLevel.ToString) Then
                    If CType(drRoot(ImportHelper.Constants.Organization.Peer.ToString), Boolean) = True Then
                        rwOrg(dc) = 0
                    Else
                        rwOrg(dc) = 1
                    End If
                Else
                    rwOrg(dc) = drRoot(dc.ColumnName)
                End If
            Next
            Dim saveStatus As Boolean = False
            Try
                ' The add is inside the Try, so a constraint failure is recorded as a failed row.
                rwOrg.Table.Rows.Add(rwOrg)

                'Create new Model state
                modelStateDataSet.Tables.Remove("ConsolidatedTable")
                Dim dms As New ModelState(ImportActions.ActionProperty(CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(ImportProject.Fields.Action.ToString).ToString()).SaveActionKey)

                ' When a default organization is set, rows without a parent are placed under it.
                ' Its depth, found in RootOrganizations or else in NonRootOrganizations, is added
                ' to every row's depth. If it is in neither, drOrgDefault(0) throws and the row
                ' fails in the Catch.
                If m_dtDefault.Rows(0)("OrganizationGUID") IsNot DBNull.Value AndAlso CType(m_dtDefault.Rows(0)("OrganizationGUID"), Guid) <> Guid.Empty Then
                    If (modelStateDataSet.Tables("OrgData").Rows(0)(OrgData.Fields.ParentId.ToString) Is DBNull.Value) Then

                        modelStateDataSet.Tables("OrgData").Rows(0)(OrgData.Fields.ParentId.ToString) = m_dtDefault.Rows(0)("OrganizationGUID")
                    End If

                    Dim drOrgDefault As DataRow()
                    drOrgDefault = m_dsOrganizationTree.Tables("RootOrganizations").Select(OrgData.Fields.GUID.ToString & "='" & m_dtDefault.Rows(0)("OrganizationGUID").ToString & "'")
                    If (drOrgDefault Is Nothing OrElse drOrgDefault.Length = 0) Then
                        drOrgDefault = m_dsOrganizationTree.Tables("NonRootOrganizations").Select(OrgData.Fields.GUID.ToString & "='" & m_dtDefault.Rows(0)("OrganizationGUID").ToString & "'")
                    End If
                    modelStateDataSet.Tables("OrgData").Rows(0)(OrgData.Fields.DepthLevel.ToString) = CType(modelStateDataSet.Tables("OrgData").Rows(0)(OrgData.Fields.DepthLevel.ToString), Integer) + CType(drOrgDefault(0)(OrgData.Fields.DepthLevel.ToString), Integer)
                End If

                dms.HashTable("DataSet") = modelStateDataSet
                ModelStatePreProcess(dms, False)

                ' A False result marks the row "Failed" without detail; a thrown exception stores
                ' only ex.Message.
                saveStatus = WinController.TransferControl(dms, Me, False)

                If saveStatus Then
                    m_dsSaved.Tables(0).Rows.Add(drRoot.ItemArray)
                Else
                    drRoot(COLUMN_IMPORT_STATUS) = "Failed"
                    m_dtFailedConversion.Rows.Add(drRoot.ItemArray)
                End If

            Catch ex As Exception
                PopUpException(ex)
                drRoot(COLUMN_IMPORT_STATUS) = ex.Message
                drRoot(COLUMN_SELECT) = False
                m_dtFailedConversion.Rows.Add(drRoot.ItemArray)
                ' Same as the skipped-child path: the failed copy is unselected, and the original
                ' goes back to True and is removed from the conversion grid afterwards.
                drRoot(COLUMN_SELECT) = True
            End Try

            ' Mode 1 moves the bar forward by one for each organization that is saved or fails
            ' here; rows failed only because their parent failed do not report progress.
            bgwImport.ReportProgress(1)
            ' For example, if parent "Sales" fails, each child gets status Failed because "Sales"
            ' was not saved successfully, and grandchildren carry the same name because the False
            ' path passes it on unchanged.
            Dim drArray As DataRowView() = dvOrg.FindRows(drRoot(ImportHelper.Constants.Organization.ID.ToString))
            Dim i As Integer = 0
            While (i < drArray.Length)
                Dim dr As DataRowView = drArray(i)
                If bgwImport.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Exit Sub 'Do not return in finally block

                CheckPause()
                OrganizationSaveDFS(dr.Row, saveStatus, drRoot(OrgData.Fields.LongDescription.ToString).ToString)
                i += 1
            End While
        End If
    End Sub
#End Region

#Region "Import Handler default post processing"
    ''' <summary>
    ''' The action is chosen from the project's Action value: BillingAccount runs only on error,
    ''' Segment always runs, and any other value does nothing.
    ''' </summary>
    Private Sub Import_PostProcess(ByVal isError As Boolean)

        Dim moduleType As String = CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(ImportProject.Fields.Action.ToString).ToString()

        Select Case moduleType
            Case "BillingAccount"
                If isError Then
                    Import_PostProcess_BillingAccount()
                End If
            Case "Segment"
                Import_PostProcess_Segment()
        End Select

    End Sub

#Region "Specific Billing Account post processing"
    Private Sub Import_PostProcess_BillingAccount()
        ' when there is nothing imported we will perform clean up of address records 
        ' and there is nothing to delete that's why it delete nothing but now it can throw error
        Dim ms As New ModelState("Address.DELETE.CLEANUP")
        WinController.TransferControl(ms, Me, True)
    End Sub
#End Region

#Region "Specific Segment post processing"
    Private Sub Import_PostProcess_Segment()
        Try
            Dim ms As New ModelState("Assignment.UPDATE.AddMissingAssignmentRecords")
            ' Errors are shown to the user and not rethrown.
            WinController.TransferControl(ms)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Error while adding assignment records for Segments", ex), ExceptionMessageBoxSymbol.Error, "Segment Assignment records error")
        End Try

    End Sub
#End Region

#End Region

#End Region


#Region "BackgroundWorker"
    ''' <summary>
    ''' Called from the worker thread, it marshals to the UI thread through Invoke, which blocks the
    ''' worker until the dialogs are closed. If the user answers No, the checkbox is cleared and
    ''' later errors are recorded only in the status column.
    ''' </summary>
    Private Sub PopUpException(ByVal ex As Exception)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Exception)(AddressOf PopUpException), ex)
            Exit Sub
        End If
        If ex IsNot Nothing AndAlso Me.chkPopupError.Checked Then
            Dim ds As DialogResult
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
            ds = DisplayMessage.Show("Do you want to pop up further errors, if any", "Pop up errors", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ds = Windows.Forms.DialogResult.No Then
                Me.chkPopupError.Checked = False
            End If
        End If
    End Sub


    Private Sub bgwImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwImport.DoWork
        ' Runs on the worker thread; UI work must go through ReportProgress or Invoke.
        DoImport()
    End Sub

    Private Sub bgwImport_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwImport.ProgressChanged
        ' ProgressPercentage is a mode flag, not a percentage. 1 adds one step, and any other
        ' value carries a countdown index in UserState; for example, Maximum 100 and i = 40 give
        ' 60.
        If e.ProgressPercentage = 1 Then
            Me.ProgressBar1.Value += 1
        Else
            Dim i As Integer
            i = CType(e.UserState, Integer)
            ProgressBar1.Value = ProgressBar1.Maximum - i
        End If

        UpdateImportStatus()

    End Sub

    Private Sub bgwImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwImport.RunWorkerCompleted
        UpdateImportStatus()
        Me.ProgressBar1.Visible = False
        Me.PauseCancelVisible(False)
        RefreshGridDefault()
    End Sub

    ' updates the Status bar with different status types
    Private Sub UpdateImportStatus()
        ' The starting counts are subtracted so only this run's successes and failures are shown.
        Me.stbFormStatus.Text = "Import Result:   Success: " & (m_dsSaved.Tables(0).Rows.Count - m_initSuccessCount) & "   Failed: " & (m_dtFailedConversion.Rows.Count - m_initFailCount) & "   Total selected: " & m_conversionRowsSelectedCount & " records    Time elapsed: " & GetElapsedTime()
    End Sub

#End Region

    ''' <summary>
    ''' Selected failed rows go back to the conversion grid with their status cleared, and the loop
    ''' runs backward so Delete cannot upset the indexes still to visit. If Add throws, the row
    ''' stays and shows the error.
    ''' </summary>
    Private Sub btnFixFailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFixFailed.Click
        For i As Integer = m_dtFailedConversion.Rows.Count - 1 To 0 Step -1
            Dim dr As DataRow = m_dtFailedConversion.Rows(i)
            If CType(dr(COLUMN_SELECT), Boolean) = True Then
                Try
                    dr(COLUMN_IMPORT_STATUS) = ""
                    m_dtConversion.Rows.Add(dr.ItemArray)
                    dr.Delete()
                Catch ex As Exception
                    dr(COLUMN_IMPORT_STATUS) = ex.Message
                End Try
            End If
        Next
        'must accept changes to update values in the "Select" column
        RefreshGridDefault()
    End Sub

    Private Sub SelectAll(ByVal dt As DataTable, ByVal col As String)
        For Each dr As DataRow In dt.Rows
            dr(col) = True
        Next
    End Sub

    Private Sub SelectNone(ByVal dt As DataTable, ByVal col As String)
        For Each dr As DataRow In dt.Rows
            dr(col) = False
        Next
    End Sub

    Private Sub InvertSelection(ByVal dt As DataTable, ByVal col As String)
        For Each dr As DataRow In dt.Rows
            ' The column must hold a Boolean in every row, because CType throws on DBNull.
            dr(col) = Not CType(dr(col), Boolean)
        Next
    End Sub

    Private Sub btnConversionSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConversionSelectAll.Click
        For Each dr As DataRow In m_dtConversion.Rows
            ' Rows that have status text are changed only when warning rows are included.
            If Me.chkInclWarningRows.Checked OrElse dr(COLUMN_IMPORT_STATUS).ToString = "" Then
                dr(COLUMN_SELECT) = True
            End If
        Next
    End Sub

    Private Sub btnConversionSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConversionSelectNone.Click
        SelectNone(m_dtConversion, COLUMN_SELECT)
    End Sub

    Private Sub btnConversionInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConversionInvert.Click
        For Each dr As DataRow In m_dtConversion.Rows
            If Me.chkInclWarningRows.Checked OrElse dr(COLUMN_IMPORT_STATUS).ToString = "" Then
                dr(COLUMN_SELECT) = Not CType(dr(COLUMN_SELECT), Boolean)
            End If
        Next
    End Sub

    Private Sub btnFailedSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFailedSelectAll.Click
        SelectAll(m_dtFailedConversion, COLUMN_SELECT)
    End Sub

    Private Sub btnFailedSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFailedSelectNone.Click
        SelectNone(m_dtFailedConversion, COLUMN_SELECT)
    End Sub

    Private Sub btnFailedInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFailedInvert.Click
        InvertSelection(m_dtFailedConversion, COLUMN_SELECT)
    End Sub


    ''' <summary>
    ''' The header comes from m_dtFailedConversion's columns but the values come from dtGridTable's,
    ''' so the two must have the same columns in the same order.
    ''' </summary>
    Public Sub ExportFailedToFlatFile(ByVal dtGridTable As DataTable)
        Dim dr As DialogResult
        dr = SaveFileDialog1.ShowDialog(Me)
        If dr <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim w As StreamWriter = Nothing
        Dim fs As FileStream
        Dim outputLine As String

        Try
            fs = New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write)

            w = New StreamWriter(fs)
            ' FileMode.Create truncates the file, so this seek leaves the position at 0.
            w.BaseStream.Seek(0, SeekOrigin.End)

            'write header line
            outputLine = ""
            For Each dc As DataColumn In m_dtFailedConversion.Columns
                If dc.ColumnName = COLUMN_SELECT OrElse dc.ColumnName = "GUID" Then
                    Continue For
                Else
                    outputLine &= """" & dc.ColumnName & """" & ","
                End If
            Next
            ' This drops the trailing comma; if every column was skipped the Substring call throws
            ' and the Catch shows it.
            w.WriteLine(outputLine.Substring(0, outputLine.Length - 1))

            For Each refDr As DataRow In dtGridTable.Rows
                outputLine = ""
                For Each dc As DataColumn In dtGridTable.Columns
                    If dc.ColumnName = COLUMN_SELECT OrElse dc.ColumnName = "GUID" _
                    Then Continue For

                    If dc.DataType Is GetType(Guid) Then
                        ' Guid values are written as their lookup display text; a missing lookup
                        ' gives an empty field.
                        Dim lookupDisplay As Object = ReverseLookupDDL(refDr(dc), dc.ColumnName)
                        Dim lookupText As String
                        If lookupDisplay Is Nothing Then
                            lookupText = ""
                        Else
                            ' Embedded quotes are doubled, so He said "hi" becomes "He said
                            ' ""hi""".
                            lookupText = lookupDisplay.ToString.Replace("""", """""")
                        End If
                        outputLine &= """" & lookupText & ""","

                    Else
                        If dc.ColumnName = COLUMN_IMPORT_STATUS Then
                            Dim s As String = refDr(dc).ToString
                            ' Multi-line status text is flattened: "Error A." CrLf "at X" CrLf
                            ' becomes "Error A.at X. " and is then trimmed to "Error A.at X.".
                            s = s.Replace("." & vbCrLf, ".")
                            s = s.Replace(vbCrLf, ". ").Trim
                            outputLine &= """" & s.Replace("""", """""") & ""","
                        Else
                            outputLine &= """" & refDr(dc).ToString.Replace("""", """""") & ""","
                        End If
                    End If

                Next
                w.WriteLine(outputLine.Substring(0, outputLine.Length - 1))
            Next

            DisplayMessage.ShowMessage(Me, "Successfully saved to " & SaveFileDialog1.FileName, "Saved", ExceptionMessageBoxSymbol.None, ExceptionMessageBoxButtons.OK)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        Finally
            If Not w Is Nothing Then
                ' Closing the writer also closes the file stream it wraps.
                w.Close()
            End If
        End Try
    End Sub
    Private Sub btnExportFailedToFlatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportFailedToFlatFile.Click
        ExportFailedToFlatFile(m_dtFailedConversion)
    End Sub

    ' Exports generated SQL in conversion grid to sql file
    Private Sub btnExportSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportSQL.Click
        ' The export runs only if the user confirms the warning.
        If ExportSQL_ShowWarningAndProceed() Then
            ExportSQL()
        End If
    End Sub

End Class
