' Data-access object for resource-manager approval of work order projects, keyed by the work order
' project GUID. Four custom action keys are routed to a list that turns numeric status into text,
' a sorted summary list, a transactional delete of a package's approval, and a transactional stamp
' of a project's close date. Inserts are replaced by a two-step flow. The approval is recorded
' first, and its new status is then read back. Approved packages go on to work order creation
' through a fresh model state; rejected or cancelled packages each produce an e-mail to the
' subscriber. Both transactional methods set and clear the instance's Connection and Transaction
' members.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.Utilities

Public Class WorkOrderProjectResourceApproval
    Inherits DAOBase

    Public Sub New()

        MyBase.New(Settings)

    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Dim s As New DAOBaseHelper(New Common.Actions.WorkOrderProjectResourceApproval, "Project Resource Approval")
        Dim workProjectRMApprovalSchema As New WorkProjectRMApproval
        s.SourceSchema = workProjectRMApprovalSchema
        ' The parent link and the primary key are the same work order project GUID column, so a
        ' project has at most one approval row under this key.
        s.ParentGuidFieldName = workProjectRMApprovalSchema.Fn(WorkProjectRMApproval.Fields.WorkOrderProjectGUID)
        s.PrimaryKeyName = s.ParentGuidFieldName
        s.Displays.InsertUpdate = Common.Display.Keys.WorkOrderProjectResourceApproval.InsertUpdate
        s.Displays.List = Common.Display.Keys.WorkOrderProjectResourceApproval.List

        Return s

    End Function

    ''' <summary>
    ''' Any key not matched here goes to the base dispatcher, so the standard insert, update and
    ''' list actions still arrive.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey

            Case Common.Actions.WorkOrderProjectResourceApproval.ListSummarySP
                DoList_ListSummarySP(p_modelState)

            Case Common.Actions.WorkOrderProjectResourceApproval.ListSummary

                ' Field names come from the full-status view's enum, giving "ORDER BY Activity,
                ' WorkOrderProjectName": rows are sorted by activity, then by project name within
                ' each activity.
                Dim orderBy As String = String.Concat(
                                            "ORDER BY ",
                                            WorkProjectFullApprovalStatus.Fields.Activity.ToString,
                                            ", ",
                                            WorkProjectFullApprovalStatus.Fields.WorkOrderProjectName.ToString
                                            )
                DoList(p_modelState, "WorkOrderProjectResourceApproval.ListSummary", Nothing, orderBy)

            Case Common.Actions.WorkOrderProjectResourceApproval.DeleteRejectedRecord

                DoDeleteRejectedRecord(p_modelState)

            Case Common.Actions.WorkOrderProjectResourceApproval.UpdateWorkProjectClosedDate

                DoUpdateWorkProjectClosedDate(p_modelState)

            Case Else

                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub

    ''' <summary>
    ''' Sets the work project's close date to the current time inside a transaction. The project
    ''' GUID is read from the model state under "GUID". On success, the same timestamp is added to
    ''' the model state under the Project_Close_Date field name.
    ''' </summary>
    Private Sub DoUpdateWorkProjectClosedDate(p_modelState As ModelState)

        Dim workProjectGUID As Guid = p_modelState.HashTable.Item("GUID")
        Dim workProjectSchema As New WorkProject
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        ' The time is captured once, so the value written to the database and the value returned
        ' in the model state are identical.
        Dim dt As Date = Now

        ' Connection and Transaction are instance members rather than locals; the nested Finally
        ' blocks close the connection and reset both to Nothing whether the update succeeds or
        ' throws.
        Connection = helper.DB.CreateConnection
        Try
            Connection.Open()

            Try
                Transaction = Connection.BeginTransaction
                Try

                    bldr.AddRawSQLText("UPDATE ")
                    bldr.AddRawSQLText(workProjectSchema.TableName)
                    bldr.AddRawSQLText(" SET ")
                    bldr.AddSQLExpression(workProjectSchema.Fn(WorkProject.Fields.Project_Close_Date), "=", dt, DbType.DateTime)
                    bldr.AddRawSQLText(" WHERE ")
                    bldr.AddSQLExpression(workProjectSchema.Fn(WorkProject.Fields.GUID), "=", workProjectGUID, DbType.Guid)

                    Dim cmd As System.Data.Common.DbCommand = bldr.BuildDbCommand(True)
                    helper.DB.ExecuteNonQuery(cmd)

                    Transaction.Commit()
                    ' This runs after Commit, so the date is only published on success.
                    ' Hashtable.Add throws if that key is already present, unlike Item assignment.
                    p_modelState.HashTable.Add(WorkProject.Fields.Project_Close_Date.ToString, dt)

                Catch ex As Exception

                    ' After a commit or rollback the transaction's Connection is Nothing, so this
                    ' guard prevents a second rollback on a transaction that is already finished.
                    If Not Transaction.Connection Is Nothing Then Transaction.Rollback()
                    Throw ex

                Finally

                    Transaction = Nothing 'Marks as disposed

                End Try

            Finally

                Connection.Close()
            End Try

        Finally

            Connection = Nothing 'Marks as disposed
        End Try

    End Sub

    ''' <summary>
    ''' Takes a work package GUID from the model state under "GUID" and finds the approval linked to
    ''' it through the association table. It then deletes the association row and the approval row
    ''' in one transaction. If no approval is found, it rolls back and throws.
    ''' </summary>
    Private Sub DoDeleteRejectedRecord(p_modelState As ModelState)

        Dim p_guid As Guid = p_modelState.HashTable.Item("GUID")
        Dim approvalSchema As New WorkProjectRMApproval
        Dim workProjectRMApprovalAssco As New WorkProjectRMApprovalAssoc
        Dim packageListView As New WorkPackageList
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim bldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim workOrderProjectGUID As Guid

        Connection = helper.DB.CreateConnection
        Try

            Connection.Open()

            Try
                Transaction = Connection.BeginTransaction
                Try
                    ' The SELECT joins the package list view to the association on the package
                    ' GUID, then the association to the approval table. This returns the GUID of
                    ' the approval attached to the given package.
                    bldr.AddRawSQLText("SELECT ")
                    bldr.AddRawSQLText(approvalSchema.Fn(WorkProjectRMApproval.Fields.GUID, True))
                    bldr.AddRawSQLText(" FROM ")
                    bldr.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(packageListView.ViewName, _
                                                    packageListView.Fn(WorkPackageList.Fields.PackageGUID), _
                                                    workProjectRMApprovalAssco.TableName, _
                                                    workProjectRMApprovalAssco.Fn(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID), _
                                                    True, Nothing, False))

                    bldr.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(workProjectRMApprovalAssco.TableName, _
                                                    workProjectRMApprovalAssco.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID), _
                                                    approvalSchema.TableName, _
                                                    approvalSchema.Fn(WorkProjectRMApproval.Fields.GUID), _
                                                    False, Nothing, False))
                    bldr.AddRawSQLText(" WHERE ")
                    bldr.AddSQLExpression(packageListView.Fn(WorkPackageList.Fields.PackageGUID, True), "=", p_guid, DbType.Guid)

                    Dim cmd As System.Data.Common.DbCommand = bldr.BuildDbCommand(True)
                    ' ExecuteScalar returns only the first column of the first row, so if several
                    ' approvals match, only one is deleted; the Else branch treats Guid.Empty as
                    ' no match.
                    workOrderProjectGUID = GuidHelper.ObjectToGuid(helper.DB.ExecuteScalar(cmd))

                    If workOrderProjectGUID <> Guid.Empty Then

                        ' Reset clears the builder's earlier text and parameters before it is
                        ' reused for the next statement.
                        bldr.Reset()
                        ' The association row goes first, so no association is left pointing
                        ' at an approval that has already been deleted. As in the join above,
                        ' its WorkPackageGUID column is matched against the package GUID.
                        bldr.AddRawSQLText("DELETE FROM ")
                        bldr.AddRawSQLText(workProjectRMApprovalAssco.TableName)
                        bldr.AddRawSQLText(" WHERE ")
                        bldr.AddSQLExpression(workProjectRMApprovalAssco.Fn(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID), "=", p_guid, DbType.Guid)
                        bldr.AddRawSQLText(" AND ")
                        bldr.AddSQLExpression(workProjectRMApprovalAssco.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID), "=", workOrderProjectGUID, DbType.Guid)
                        cmd = bldr.BuildDbCommand(True)
                        helper.DB.ExecuteNonQuery(cmd)

                        ' The approval row itself is deleted second, matched on the GUID found by
                        ' the SELECT.
                        bldr.Reset()
                        bldr.AddRawSQLText("DELETE FROM ")
                        bldr.AddRawSQLText(approvalSchema.TableName)
                        bldr.AddRawSQLText(" WHERE ")
                        bldr.AddSQLExpression(approvalSchema.Fn(WorkProjectRMApproval.Fields.GUID), "=", workOrderProjectGUID, DbType.Guid)
                        cmd = bldr.BuildDbCommand(True)
                        helper.DB.ExecuteNonQuery(cmd)

                        ' Commit comes only after both deletes, so either both rows disappear or
                        ' neither does.
                        Transaction.Commit()

                    Else
                        ' Rolling back here leaves the transaction's Connection as Nothing, so the
                        ' Catch below rethrows without attempting a second rollback.
                        Transaction.Rollback()
                        Throw New Exception("Unable to complete transaction in ""DoDeleteRejectedRecord"" method.")
                    End If

                Catch ex As Exception

                    If Not Transaction.Connection Is Nothing Then Transaction.Rollback()
                    Throw ex ' this allows exceptions to be thrown further up the stack

                Finally

                    Transaction = Nothing 'Marks as disposed
                End Try

            Finally

                Connection.Close()
            End Try

        Finally

            Connection = Nothing 'Marks as disposed
        End Try

    End Sub

    ''' <summary>
    ''' Runs the stored-procedure summary list, then turns the numeric approval status into its enum
    ''' name. The original column is renamed OLD1 and hidden, and a string column is added under the
    ''' original name. Each row's number is converted with Enum.GetName; for example, a row whose
    ''' OLD1 holds the value of APPROVED shows "APPROVED".
    ''' </summary>
    Private Sub DoList_ListSummarySP(p_modelState As ModelState)

        DoList(p_modelState, New Common.Display.Keys.WorkOrderProjectResourceApproval.DisplayListSummarySP, True)
        Dim listDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim pendingApprovalView As New View.WorkProjectRMPendingApproval

        ' The rename must come first so the original column name is free for the new String column
        ' added next.
        listDataSet.Tables(pendingApprovalView.ViewName).Columns(pendingApprovalView.FnAdditional(View.WorkProjectRMPendingApproval.AdditionalFields.Resource_Approval_Status)).ColumnName = "OLD1"
        listDataSet.Tables(pendingApprovalView.ViewName).Columns.Add(pendingApprovalView.FnAdditional(View.WorkProjectRMPendingApproval.AdditionalFields.Resource_Approval_Status), GetType(String))

        Dim statusColumn As DataColumn = listDataSet.Tables(pendingApprovalView.ViewName).Columns(pendingApprovalView.FnAdditional(View.WorkProjectRMPendingApproval.AdditionalFields.Resource_Approval_Status))
        ' Extended properties are copied between the new column and OLD1 before OLD1 is hidden, so
        ' the replacement keeps the same display settings.
        CommonUtilities.CopyExtendedProperties(statusColumn, listDataSet.Tables(pendingApprovalView.ViewName).Columns("OLD1"), True)
        Properties.ColumnVisible(listDataSet.Tables(pendingApprovalView.ViewName).Columns("OLD1")) = False
        Dim statusNumber As Integer
        Dim statusDescription As String
        ' Rows are read from the first table in the DataSet.
        For Each drow As DataRow In listDataSet.Tables(0).Rows
            ' A DBNull status makes CInt throw, and Enum.GetName returns Nothing for a number the
            ' enum does not define.
            statusNumber = CInt(drow.Item("OLD1"))
            statusDescription = [Enum].GetName(GetType(WorkProjectRMApproval.ApprovalStatus), statusNumber)
            drow.Item(pendingApprovalView.FnAdditional(View.WorkProjectRMPendingApproval.AdditionalFields.Resource_Approval_Status)) = statusDescription
        Next

        ' The same DataSet object is stored back under "DataSet", so callers see the added text
        ' column.
        p_modelState.HashTable.Item("DataSet") = listDataSet
    End Sub

    ''' <summary>
    ''' The base insert is bypassed entirely; all insert work happens in DoInsertNew.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)

        ' After approval, work orders are created for the approved packages.
        ' Rejected or cancelled packages are reported to the subscriber by e-mail instead.
        DoInsertNew(p_modelState)

    End Sub

    Private Sub DoInsertNew(p_modelState As ModelState)
        [Lib].Model.Display.WorkProjectRMApproval.InsertNew(p_modelState)
        ' This must run after InsertNew, because it reads the newly recorded status back from the
        ' model state.
        DoInsertNew_CreateOrdersIfNeeded(p_modelState)
    End Sub

    ''' <summary>
    ''' Branches on the new approval status. APPROVED may create orders, while REJECTED and
    ''' CANCELLED send e-mails. Any other status does nothing further.
    ''' </summary>
    Private Sub DoInsertNew_CreateOrdersIfNeeded(ByVal p_modelState As ModelState)

        Dim rmApproval As Unique.DTO.Table.WorkProjectRMApproval.DTOBasic
        rmApproval = [Lib].Model.Display.WorkProjectRMApproval.GetNewRMStatusDTO(p_modelState)

        If rmApproval.ApprovalStatus = WorkProjectRMApproval.ApprovalStatus.APPROVED Then
            Dim approvedPackages As DataTable
            approvedPackages = GetApprovedPackagesDataTable(p_modelState)

            ' Work order creation is skipped entirely when no package passes the approval check.
            If approvedPackages.Rows.Count > 0 Then

                ' A fresh model state carries only the project GUID and the approved packages.
                ' DoSelectProject runs before CreateOrdersFromProject on it, and only
                ' WorkPackageSelectionList is copied back to the caller.
                Dim newModelState As New ModelState(String.Empty)
                newModelState.HashTable("GUID") = rmApproval.WorkOrderProjectGUID
                Dim secondaryDs As New DataSet
                ' A DataTable can belong to only one DataSet. The clone built by
                ' GetApprovedPackagesDataTable belongs to none yet, so this Add succeeds.
                secondaryDs.Tables.Add(approvedPackages)
                newModelState.HashTable("SecondaryDataset") = secondaryDs

                Dim portalReq As New PortalRequest
                portalReq.DoSelectProject(newModelState, m_UserPrivs)

                Dim workOrder As New WorkOrderMain
                workOrder.CreateOrdersFromProject(newModelState, m_UserPrivs)
                If newModelState.HashTable.Contains("WorkPackageSelectionList") Then
                    p_modelState.HashTable.Item("WorkPackageSelectionList") = newModelState.HashTable.Item("WorkPackageSelectionList")
                End If

            End If

        ElseIf rmApproval.ApprovalStatus = WorkProjectRMApproval.ApprovalStatus.REJECTED Then

            ' Rejection reads the packages from the first table of the caller's SecondaryDataset;
            ' the cancellation branch does the same and differs only in the status it passes on.
            Dim dt As DataTable = CType(p_modelState.HashTable.Item("SecondaryDataset"), DataSet).Tables(0)
            GenerateRejectOrCancelEmail(dt, rmApproval.WorkOrderProjectGUID, WorkProjectRMApproval.ApprovalStatus.REJECTED)

        ElseIf rmApproval.ApprovalStatus = WorkProjectRMApproval.ApprovalStatus.CANCELLED Then

            Dim dt As DataTable = CType(p_modelState.HashTable.Item("SecondaryDataset"), DataSet).Tables(0)
            GenerateRejectOrCancelEmail(dt, rmApproval.WorkOrderProjectGUID, WorkProjectRMApproval.ApprovalStatus.CANCELLED)

        End If

    End Sub

    ''' <summary>
    ''' For each package row, loads its file attachments and the portal package record for this
    ''' project and package, then sends the subscriber an e-mail with the given status. An empty
    ''' table sends nothing.
    ''' </summary>
    Private Sub GenerateRejectOrCancelEmail(packages As DataTable, workOrderProjectGUID As Guid, status As WorkProjectRMApproval.ApprovalStatus)

        If packages.Rows.Count > 0 Then

            Dim oWO As New EmailWorkOrder
            Dim rejectEmail As SP.Email.EmailInfo

            For Each p As DataRow In packages.Rows
                ' Each row must have a "GUID" column holding the package GUID.
                Dim packageGuid As Guid = p.Item("GUID")
                Dim files As List(Of [Lib].Model.Display.FileAttachment)

                ' Only the column name is formatted into the SQL, giving " where RelatedRecordGUID
                ' = @0 "; the package GUID is bound to @0 as a parameter.
                files = [Lib].Model.Display.CairsSqlServerDB.Record(Of [Lib].Model.Display.FileAttachment).Fetch(
                    String.Format(" where {0} = @0 ", "RelatedRecordGUID"),
                    packageGuid
                )

                ' The record must match both ways: its GUID column equals the project GUID (@0)
                ' and its PackageGUID equals the package GUID (@1).
                Dim portalPackage As [Lib].Model.Display.PortalWorkPackage =
                    [Lib].Model.Display.CairsSqlServerDB.Record(Of [Lib].Model.Display.PortalWorkPackage).FirstOrDefault(
                    String.Format(" Where {0} = @0 " & vbCrLf & "                                                and {1} = @1 ",
                        "GUID",
                        "PackageGUID"
                     ),
                     workOrderProjectGUID,
                     packageGuid
                    )

                rejectEmail = New SP.Email.EmailInfo(portalPackage, files)
                oWO.SendRejectedEmailToSubscriber(rejectEmail, status)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Clone copies only the schema, so the result starts empty. Each source row's status is set to
    ''' Approved before the IsPackageApproved check, and rows that pass are copied with ImportRow.
    ''' The source rows in the caller's SecondaryDataset are changed in place as well.
    ''' </summary>
    Private Function GetApprovedPackagesDataTable(ByVal p_modelState As ModelState) As DataTable

        Dim dt As DataTable = CType(p_modelState.HashTable.Item("SecondaryDataset"), DataSet).Tables(0)
        Dim statusColumnName As String = "Resource_Approval_Status"
        ' The status column may be read-only in the incoming table, so it is made writable before
        ' the loop assigns to it.
        dt.Columns(statusColumnName).ReadOnly = False
        Dim ApprovedPackages As DataTable = dt.Clone
        For Each r As DataRow In dt.Rows
            r.Item(statusColumnName) = Unique.DTO.Table.WorkProjectApproval.ApprovalStatus.Approved
            If WorkPackageList.IsPackageApproved(r) Then
                ApprovedPackages.ImportRow(r)
            End If
        Next
        Return ApprovedPackages
    End Function

    ''' <summary>
    ''' If the model state carries a WorkOrderProjectGUID entry, the parent field is switched to
    ''' that name and its value is copied under "GUID" before the base list runs. The change to
    ''' m_settings stays in effect for later calls on this instance.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)

        Dim workProjectGuidKey As String = WorkPackageRMApprovalDetailList.AdditionalFields.WorkOrderProjectGUID.ToString
        If p_modelState.HashTable.Contains(workProjectGuidKey) Then

            m_settings.ParentGuidFieldName = workProjectGuidKey
            p_modelState.HashTable.Item("GUID") = p_modelState.HashTable.Item(workProjectGuidKey)

        End If

        MyBase.DoList(p_modelState)

    End Sub
End Class
