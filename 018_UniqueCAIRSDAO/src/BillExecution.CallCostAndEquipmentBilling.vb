' Builds and runs the SQL that bills one account's call charges and equipment and services. For
' call charges, it builds an uncommitted summary query over the call records stamped with a
' billed-history GUID, sums reimbursable charges for an account's reimbursable call types, and
' copies stamped call records into the call-charge detail table in one or two INSERT...SELECT
' passes. Equipment and services are billed in two stages: first the account-level,
' subscriber-level and work-order-level billed assignments, which go to
' ExecuteBill_BillAssignment, then every billed assignment loaded for the account, each with its
' dependent children, followed by one orphan-refund step. The methods share m_daoHelper for
' queries, m_executionCommands for loaders and validation, and an optional m_processManager for
' progress messages.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Engine
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Lookup
Imports Unique.Cairs
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Service.FoundationLayers
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema.FoundationLayers
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Core.Business.Reports
Imports Unique.CAIRS.Common
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Core.Business.Service
Imports Unique.CAIRS.Common.Enums

Partial Class BillExecution
    Inherits DAOBase

#Region " BillManager Nested Class "

    Private Partial Class BillManager
        Inherits DAOBase
        Implements IDisposable

#Region " Variables / Properties "

#End Region

#Region " Misc "

        ''' <summary>
        ''' Only builds the command and returns it; the caller runs it. Funding is mission funded
        ''' only when both flags are True. The two branches are opposites. On the CallRecord table,
        ''' mission funded selects a constant 0 and direct funded selects a SUM. On the
        ''' CallRecordList view, mission funded selects the SUM and direct funded selects 0.
        ''' Example: isAccountFunded=True and isTypeFunded=False is direct funded, so the table
        ''' gives SUM(Reimbursable) and the view gives 0.
        ''' </summary>
        Private Function ExecuteBill_CallRecords_UpdateBilledHistoryReferenceDetail_BuildCallSummary(ByVal callTableViewName As String, ByVal histGuid As Guid, ByVal isAccountFunded As Boolean, ByVal isTypeFunded As Boolean, ByVal specialCallTypes As CallTypeSpecialBillingInfo) As ICommandBuilder

            'Reusable Tables
            Dim tblCallRecord As New Schema.CallRecord
            Dim tblCallRecordList As New View.CallRecordList

            Dim amgr As IDAOManager = DAOFactory.CreateGeneralDAOManager()
            Dim cb As ICommandBuilder = amgr.CreateCommandBuilder() : With cb

                'SELECT
                .AddRawSQLText("SELECT ")
                Dim callRecordFNCallType As String
                ' The table branch is chosen by comparing with the instance's TableName. The inner
                ' column choices compare with the shared CallRecord.TblName, so the two tests are
                ' made against separate members.
                If callTableViewName = tblCallRecord.TableName Then

                    If isAccountFunded AndAlso isTypeFunded Then
                        'Mission Funded
                        .AddRawSQLText(" 0 ")
                    Else
                        'Direct Funded
                        .AddRawSQLText("SUM(")
                        ' Picks the summed column: Reimbursable when the name equals
                        ' CallRecord.TblName, otherwise the view's CallChargeBilled.
                        If callTableViewName = Schema.CallRecord.TblName Then
                            .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Reimbursable))
                        Else
                            .AddRawSQLText(tblCallRecordList.Fn(View.CallRecordList.Fields.CallChargeBilled))
                        End If
                        .AddRawSQLText(")")
                    End If

                    'FROM
                    .AddRawSQLText(" FROM ")
                    .AddRawSQLText(tblCallRecord.TableName)

                    .AddRawSQLText(" WHERE ")
                    ' Limits the summary to call records already stamped with this billed-history
                    ' GUID.
                    .AddSQLExpression(tblCallRecord.Fn(Schema.CallRecord.Fields.BilledHistoryGUID), "=", histGuid)

                    .AddRawSQLText(" AND ")
                    ' Rows whose charge column is NULL are left out of the scan entirely, not just
                    ' out of the SUM.
                    .AddSQLExpression(tblCallRecord.Fn(Schema.CallRecord.Fields.Reimbursable), " IS NOT ", DBNull.Value)

                    callRecordFNCallType = tblCallRecord.Fn(Schema.CallRecord.Fields.Call_Type, True)
                Else
                    If isAccountFunded AndAlso isTypeFunded Then
                        'Mission Funded
                        .AddRawSQLText("SUM(")
                        If callTableViewName = Schema.CallRecord.TblName Then
                            .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Reimbursable))
                        Else
                            .AddRawSQLText(tblCallRecordList.Fn(View.CallRecordList.Fields.CallChargeBilled))
                        End If
                        .AddRawSQLText(")")
                    Else
                        'Direct Funded
                        .AddRawSQLText(" 0 ")
                    End If

                    'FROM
                    .AddRawSQLText(" FROM ")
                    ' The view branch reads from CallRecordList but keeps the same GUID filter and
                    ' non-null rule on the view's own columns.
                    .AddRawSQLText(tblCallRecordList.ViewName)

                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(tblCallRecordList.Fn(View.CallRecordList.Fields.BilledHistoryGUID), "=", histGuid)

                    .AddRawSQLText(" AND ")
                    .AddSQLExpression(tblCallRecordList.Fn(View.CallRecordList.Fields.CallChargeBilled), " IS NOT ", DBNull.Value)

                    callRecordFNCallType = tblCallRecordList.Fn(View.CallRecordList.Fields.Call_Type, True)
                End If

                'Look for Special Call Types
                For Each calltype In specialCallTypes.LstDoNotBill
                    .AddRawSQLText(" AND ")
                    ' The exclusion column is picked with the same TblName comparison as the
                    ' summed column.
                    If callTableViewName = Schema.CallRecord.TblName Then
                        .AddSQLExpression(tblCallRecord.Fn(Schema.CallRecord.Fields.Call_Type), " <> ", calltype)
                    Else
                        .AddSQLExpression(tblCallRecordList.Fn(View.CallRecordList.Fields.Call_Type), " <> ", calltype)
                    End If
                Next

            End With

            Return cb

        End Function

        ''' <summary>
        ''' Appends a filter to the caller's builder and runs it as a scalar. The builder must
        ''' already hold a SELECT with a WHERE clause, because the text starts with " AND (".
        ''' Example: if the account's reimbursable call types are X and Y, this appends " AND
        ''' (Call_Type = X OR Call_Type = Y)".
        ''' </summary>
        Private Function CallChargeReimbursable(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal accountGuid As Guid) As Decimal

            Dim tblBilledHistoryRecord As New Schema.UCE_CallTypes

            ' The account's reimbursable call types come from the association table. With no rows,
            ' 0 is returned and the builder is neither changed nor executed.
            Dim dtblList As DataTable = GetCallTypeReimbursableTable(accountGuid)

            If dtblList.Rows.Count > 0 Then
                Dim calltype As String = ""
                Dim tblCallRecord As New Schema.CallRecord

                sqlBuilder.AddRawSQLText(" AND (")
                ' This flag puts " OR " before every call type except the first, so the
                ' parenthesised group never starts with OR.
                Dim calltypeaddedonce As Boolean = False

                For Each row As DataRow In dtblList.Rows
                    calltype = CStr(row(tblBilledHistoryRecord.Fn(Schema.UCE_CallTypes.Fields.Call_Type)))
                    If calltypeaddedonce Then
                        sqlBuilder.AddRawSQLText(" OR ")
                    End If
                    sqlBuilder.AddSQLExpression(tblCallRecord.Fn(Schema.CallRecord.Fields.Call_Type), "=", calltype)
                    calltypeaddedonce = True
                Next
                sqlBuilder.AddRawSQLText(")")

                Using sql As DbCommand = sqlBuilder.BuildDbCommand()
                    ' The scalar is converted by TryDecimal with 0 as its fallback value.
                    Return Utilities.ConvHelper.TryDecimal(m_daoHelper.DB.ExecuteScalar(sql), 0)
                End Using
            Else
                Return 0
            End If

        End Function

        ''' <summary>
        ''' Shared because it uses its own DAOHelper, built with Nothing arguments, instead of the
        ''' instance's m_daoHelper. It joins the account/call-type reimbursable association to
        ''' UCE_CallTypes on CallTypeGUID = GUID and filters by the account. The result has one row
        ''' per associated call type, and the DataTable is named after the association table.
        ''' </summary>
        Public Shared Function GetCallTypeReimbursableTable(ByVal accountGuid As Guid) As DataTable
            Dim tblBilledHistoryRecord As New BillingAccountCallTypeReimbursableAssoc
            Dim tblCallTypes As New Schema.UCE_CallTypes
            Dim Helper = New DAOHelper(Nothing, Nothing, Nothing)
            Dim b As New DAOHelper.DAOCommandBuilder(Helper)

            With b
                .AddRawSQLText("SELECT ")
                .AddRawSQLText(tblBilledHistoryRecord.Fn(BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID, True))
                .AddRawSQLText(", ")
                .AddRawSQLText(tblCallTypes.Fn(Schema.UCE_CallTypes.Fields.Call_Type, True))
                .AddRawSQLText(" FROM ")
                .AddRawSQLText(tblBilledHistoryRecord.TableName)
                .AddRawSQLText(" INNER JOIN ")
                .AddRawSQLText(tblCallTypes.TableName)
                .AddRawSQLText(" ON ")
                .AddRawSQLText(tblBilledHistoryRecord.Fn(BillingAccountCallTypeReimbursableAssoc.Fields.CallTypeGUID, True))
                .AddRawSQLText(" = ")
                .AddRawSQLText(tblCallTypes.Fn(Schema.UCE_CallTypes.Fields.GUID, True))
                .AddRawSQLText(" WHERE ")
                .AddSQLExpression(tblBilledHistoryRecord.Fn(BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID), "=", accountGuid)
            End With
            ' The returned table has two columns, the account GUID and Call_Type.
            ' CallChargeReimbursable reads the Call_Type column by the UCE_CallTypes field name.
            Return Helper.FillDataTable(b.BuildDbCommand(), tblBilledHistoryRecord.TableName, True)
        End Function

#End Region

#Region " CallRecords "

        ''' <summary>
        ''' The direct-funded pass always runs first. The mission-funded pass follows, and the
        ''' overload skips it for accounts that are not mission funded.
        ''' </summary>
        Private Sub ExecuteBill_CallRecords_UpdateCostDetail(ByVal newBillRecord As BillHistoryRecord, ByVal specialCallTypes As CallTypeSpecialBillingInfo)
            ExecuteBill_CallRecords_UpdateCostDetail(newBillRecord, specialCallTypes, False)
            ExecuteBill_CallRecords_UpdateCostDetail(newBillRecord, specialCallTypes, True)
        End Sub

        Private Sub ExecuteBill_CallRecords_UpdateCostDetail(ByVal newBillRecord As BillHistoryRecord, ByVal specialCallTypes As CallTypeSpecialBillingInfo, ByVal forMissionFunded As Boolean)

            ' The second call is a no-op unless the account is mission funded, so a direct-funded
            ' account gets exactly one insert pass.
            If forMissionFunded AndAlso newBillRecord.IsAccountMissionFunded = False Then Exit Sub

            'Reusable Tables
            Dim tblCallRecord As New Schema.CallRecord
            ' This is the target table. Each stamped call record becomes one detail row keyed to
            ' its charge summary and the bill.
            Dim tblDetail As New BilledAssignmentCallChargeDetail

            Dim amgr As IDAOManager = DAOFactory.CreateGeneralDAOManager()
            Dim cb As ICommandBuilder = amgr.CreateCommandBuilder() : With cb

                'INSERT...SELECT
                .AddRawSQLText("INSERT INTO ")
                ' The target column list is BilledAssignmentGUID, BilledHistoryGUID,
                ' CostDetailGUID, Reimbursable. The SELECT below fills these by position.
                .AddRawSQLText(tblDetail.TableName)
                .AddRawSQLText(" (")
                .AddRawSQLText(tblDetail.Fn(BilledAssignmentCallChargeDetail.Fields.BilledAssignmentGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblDetail.Fn(BilledAssignmentCallChargeDetail.Fields.BilledHistoryGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblDetail.Fn(BilledAssignmentCallChargeDetail.Fields.CostDetailGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblDetail.Fn(BilledAssignmentCallChargeDetail.Fields.Reimbursable))
                .AddRawSQLText(") ")

                'SELECT
                .AddSelectClause()
                ' The call record's ChargeSummaryGUID fills BilledAssignmentGUID, and its
                ' BilledHistoryGUID is copied as is.
                .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.ChargeSummaryGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.BilledHistoryGUID))

                ' Values map by position. The mission pass writes 0 to the third target column and
                ' the call's Reimbursable to the fourth. The direct pass writes the call's
                ' Reimbursable to the third and 0 to the fourth.
                If forMissionFunded Then
                    .AddCommaToSQLText()
                    .AddRawSQLText("0 AS NoCost")
                    .AddCommaToSQLText()
                    .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Reimbursable))
                Else
                    .AddCommaToSQLText()
                    .AddRawSQLText(tblCallRecord.Fn(Schema.CallRecord.Fields.Reimbursable))
                    .AddCommaToSQLText()
                    .AddRawSQLText("0 AS NoCost")
                End If

                'FROM WHERE
                .AddFromClause()
                .AddRawSQLText(tblCallRecord.TableName)
                .AddWhereClause()
                ' Only call records already stamped with the new bill's GUID are copied, so
                ' stamping must happen before this insert.
                .AddSQLExpression(tblCallRecord.Fn(Schema.CallRecord.Fields.BilledHistoryGUID), "=", newBillRecord.Guid)

                'Look for Special Call Types
                AddSpecialCallTypeSearchIfNeeded(cb, newBillRecord.IsAccountMissionFunded, forMissionFunded, specialCallTypes, tblCallRecord)

            End With

            ' The insert runs immediately on the general DAO manager; nothing is returned to the
            ' caller.
            Using sql As DbCommand = cb.BuildDbCommand()
                Dim rowsAffected = amgr.ExecutionManager.ExecuteNonQuery(sql)
            End Using

        End Sub

#End Region

#Region " Equipment and Services "

        ''' <summary>
        ''' Reads one value from the association table named by the schema: the billed-assignment
        ''' GUID column of the row whose record-GUID column matches recordGuid. The lookup time is
        ''' logged in minutes. ObjectToGuid converts the result, and every caller here treats
        ''' Guid.Empty as "no billed assignment".
        ''' </summary>
        Public Function GetBilledAssnGuidForRelatedRecord(schAssoc As IClsBilledAssignmentAssociationSchema, recordGuid As Guid) As Guid
            LogUpdateMessage("Loading Billed assignment reference.")
            Dim swTmp As Stopwatch = Stopwatch.StartNew
            Dim srAssn = ExecuteScalarByRecord(m_daoHelper, schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, recordGuid, schAssoc.RecordGuidFieldName, False)
            swTmp.Stop()
            LogUpdateMessage(String.Format("Loading billed assignment reference took {0} minutes.", swTmp.Elapsed.TotalMinutes))
            Return GuidHelper.ObjectToGuid(srAssn)
        End Function

        ''' <summary>
        ''' Account, subscriber and work-order assignments are billed before the per-assignment pass
        ''' over the account's full billed-assignment list.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices(ByVal newBillRecord As BillHistoryRecord)

            ExecuteBill_EquipmentAndServices_OnAccount(newBillRecord)
            WriteDetailLogMessage("ExecuteBill_EquipmentAndServices_Standard_New", "", "")
            ExecuteBill_EquipmentAndServices_Standard_New(newBillRecord)

        End Sub

#Region " Handle Account Level Data "

        ''' <summary>
        ''' Runs three passes in a fixed order: the account itself, then its subscriber, then its
        ''' work orders. A detail log entry is written before each pass.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_OnAccount(ByVal newBillRecord As BillHistoryRecord)
            Dim accountGuid As Guid = newBillRecord.BillingAccountGUID
            WriteDetailLogMessage("ExecuteBill_EquipmentAndServices_OnAccount_Direct", "", "")
            ExecuteBill_EquipmentAndServices_OnAccount_Direct(newBillRecord, accountGuid)
            WriteDetailLogMessage("ExecuteBill_EquipmentAndServices_OnAccount_BySubscriber", "", "")
            ExecuteBill_EquipmentAndServices_OnAccount_BySubscriber(newBillRecord, accountGuid)
            WriteDetailLogMessage("ExecuteBill_EquipmentAndServices_OnAccount_ByWorkOrder", "", "")
            ExecuteBill_EquipmentAndServices_OnAccount_ByWorkOrder(newBillRecord, accountGuid)
        End Sub

#Region " Direct Account Level Data "

#Region " OnAccount_Direct "

        ''' <summary>
        ''' Looks up the billed assignment tied directly to the account through
        ''' BilledAssignmentBACAssoc.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_OnAccount_Direct(ByVal newBillRecord As BillHistoryRecord, ByVal accountGuid As Guid)

            LogUpdateMessage("Looking for account equipment and services.")

            'Handle Account Level (Not related to Subscriber or Order)
            Dim baGuid = GetBilledAssnGuidForRelatedRecord(New BilledAssignmentBACAssoc, accountGuid)
            If baGuid <> Guid.Empty Then
                LogUpdateMessage("Billing account equipment and services.")
                ' There is no subscriber or order context at account level, so both extra
                ' arguments are Guid.Empty.
                ExecuteBill_BillAssignment(newBillRecord, baGuid, Guid.Empty, Guid.Empty)
            End If

        End Sub

#End Region

#End Region

#Region " Subscriber Level Data "

#Region " OnAccount_BySubscriber "

        ''' <summary>
        ''' Joins the account/subscriber association to SubscriberMain to get each linked subscriber
        ''' with its service agreement and service code.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_OnAccount_BySubscriber(ByVal newBillRecord As BillHistoryRecord, ByVal accountGuid As Guid)

            If Not (m_processManager Is Nothing) Then
                m_processManager.UpdateMessage("Looking for subscriber equipment and services.")
            End If

            Dim basaAssoc As New Schema.BillingAccountSubscriberAssoc
            Dim tblSub As New SubscriberMain
            Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper) : With cb
                .AddRawSQLText("SELECT ")
                .AddRawSQLText(basaAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblSub.Fn(SubscriberMain.Fields.ServiceAgreementGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblSub.Fn(SubscriberMain.Fields.ServiceCodeGUID))
                .AddRawSQLText(" FROM ")
                ' SQLInnerJoin produces the FROM text that joins the association's SubscriberGUID
                ' to SubscriberMain.GUID.
                .AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(basaAssoc.TableName, basaAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID), _
                    tblSub.TableName, tblSub.Fn(SubscriberMain.Fields.GUID), True))
                .AddRawSQLText(" WHERE ")
                .AddSQLExpression(basaAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), "=", accountGuid)
            End With

            Dim tblSubs = m_daoHelper.FillDataTable(cb.BuildDbCommand(), basaAssoc.TableName, True)

            If Utilities.ADOMod.IsDataTableWithRows(tblSubs) Then
                If Not (m_processManager Is Nothing) Then
                    m_processManager.UpdateMessage("Billing subscriber equipment and services.")
                End If

                ' Only row 0 is read. When several subscribers are linked to the account, just the
                ' first one returned is billed here.
                Dim row As DataRow = tblSubs.Rows(0)
                Dim fldSub As String = basaAssoc.Fn(Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGUID)
                Dim fldServAgr As String = tblSub.Fn(SubscriberMain.Fields.ServiceAgreementGUID)
                Dim fldServCode As String = tblSub.Fn(SubscriberMain.Fields.ServiceCodeGUID)
                ' NULL column values become Guid.Empty through ObjectToGuid. An empty subscriber
                ' GUID skips billing, while empty agreement or code GUIDs are passed on unchanged.
                Dim subGuid As Guid = GuidHelper.ObjectToGuid(row(fldSub))
                Dim servAgreementGuid As Guid = GuidHelper.ObjectToGuid(row(fldServAgr))
                Dim servCodeGuid As Guid = GuidHelper.ObjectToGuid(row(fldServCode))

                If subGuid <> Guid.Empty Then
                    'Handle Subscriber Level (Not related to Account or Order)
                    Dim bsaGuid = GetBilledAssnGuidForRelatedRecord(New BilledAssignmentSubscriberAssoc, subGuid)
                    If bsaGuid <> Guid.Empty Then
                        ' For subscribers, the extra arguments are the service agreement GUID and
                        ' the service code GUID.
                        ExecuteBill_BillAssignment(newBillRecord, bsaGuid, servAgreementGuid, servCodeGuid)
                    End If
                End If
            End If
        End Sub

#End Region

#End Region

#Region " Trouble-Order level data "

#Region " OnAccount_ByWorkOrder "

        ''' <summary>
        ''' Loads every work order for the account. Each row with a non-empty order GUID is resolved
        ''' to its billed assignment through BilledAssignmentOrderAssoc, and that assignment is
        ''' billed.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_OnAccount_ByWorkOrder(ByVal newBillRecord As BillHistoryRecord, ByVal accountGuid As Guid)

            If Not (m_processManager Is Nothing) Then
                m_processManager.UpdateMessage("Looking for Order equipment and services.")
            End If

            Dim tblOrders As New Schema.WorkOrderMain
            Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper) : With cb
                .AddRawSQLText("SELECT ")
                .AddRawSQLText(tblOrders.Fn(Schema.WorkOrderMain.Fields.GUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblOrders.Fn(Schema.WorkOrderMain.Fields.ServiceTypeGUID))
                .AddCommaToSQLText()
                .AddRawSQLText(tblOrders.Fn(Schema.WorkOrderMain.Fields.TroubleGUID))
                .AddRawSQLText(" FROM ")
                .AddRawSQLText(tblOrders.TableName)
                .AddRawSQLText(" WHERE ")
                .AddSQLExpression(tblOrders.Fn(Schema.WorkOrderMain.Fields.AccountGUID), "=", accountGuid)

            End With

            ' Fill time and total billing time are logged in minutes at Standard level. Per-order
            ' times are logged only at Detailed level.
            Dim swX As Stopwatch = Stopwatch.StartNew()
            LogUpdateMessage("Filling datatable with work orders.")

            Dim tblOT = m_daoHelper.FillDataTable(cb.BuildDbCommand(), tblOrders.TableName, True)
            swX.Stop()

            LogUpdateMessage("Finished filling datatable with work orders in " & swX.Elapsed.TotalMinutes & " minutes.")

            LogUpdateMessage("Billing Work Order equipment and services. Returned " & tblOT.Rows.Count & " Order/Trouble records.")

            Dim sw As Stopwatch = Stopwatch.StartNew()

            If Utilities.ADOMod.IsDataTableWithRows(tblOT) Then
                ' The columns are resolved once, outside the loop, so each row is read by
                ' DataColumn and not by name.
                Dim colOrder As DataColumn = tblOT.Columns(tblOrders.Fn(Schema.WorkOrderMain.Fields.GUID))
                Dim colSvcType As DataColumn = tblOT.Columns(tblOrders.Fn(Schema.WorkOrderMain.Fields.ServiceTypeGUID))
                Dim colTrouble As DataColumn = tblOT.Columns(tblOrders.Fn(Schema.WorkOrderMain.Fields.TroubleGUID))

                For Each otRow As DataRow In tblOT.Rows

                    Dim sw2 = Stopwatch.StartNew()

                    Dim orderGuid As Guid = GuidHelper.ObjectToGuid(otRow(colOrder))
                    Dim troubleGuid As Guid = GuidHelper.ObjectToGuid(otRow(colTrouble))
                    Dim svcTypeGuid As Guid = GuidHelper.ObjectToGuid(otRow(colSvcType))

                    ' Orders with a NULL or empty GUID are skipped, but their elapsed time is
                    ' still logged.
                    If orderGuid <> Guid.Empty Then

                        Dim bcaGuid = GetBilledAssnGuidForRelatedRecord(New BilledAssignmentOrderAssoc, orderGuid)
                        If bcaGuid <> Guid.Empty Then
                            ' For orders, the extra arguments are the service type GUID then the
                            ' trouble GUID, in that order.
                            ExecuteBill_BillAssignment(newBillRecord, bcaGuid, svcTypeGuid, troubleGuid)
                        End If

                    End If
                    sw2.Stop()
                    LogUpdateMessage("Billing Work Order equipment and services - finished record in " & sw2.Elapsed.TotalMinutes & " minutes.", ServiceManagerLogging.NotificationLevel.Detailed)
                Next

            End If

            sw.Stop()

            LogUpdateMessage("Billing Work Order equipment and services finished in " & sw.Elapsed.TotalMinutes & " minutes.")

        End Sub

#End Region

#End Region

#End Region

        ''' <summary>
        ''' Does nothing when no process manager is attached. The default level is Standard, and
        ''' callers pass Detailed for per-record noise.
        ''' </summary>
        Public Sub LogUpdateMessage(additionalInformation As String, Optional minimumLevel As ServiceManagerLogging.NotificationLevel = ServiceManagerLogging.NotificationLevel.Standard)
            If Not (m_processManager Is Nothing) Then
                m_processManager.UpdateMessage(additionalInformation, minimumLevel)
            End If
        End Sub

        ''' <summary>
        ''' The GUID loader is disposed before any billing starts. Assignments are billed in list
        ''' order. Orphan refunds are applied once, after all assignments, including when the list
        ''' is empty.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_Standard_New(ByVal newBillRecord As BillHistoryRecord)
            Dim billedAssignmentGuidList As List(Of Guid)
            Using billedAssignmentGuidByAccount As New BilledAssignmentGuidByAccount()
                billedAssignmentGuidList = billedAssignmentGuidByAccount.LoadBilledAssignmentGuidList(newBillRecord.BillingAccountGUID)
            End Using
            For Each billedAssignmentGuid As Guid In billedAssignmentGuidList
                ExecuteBill_EquipmentAndServices__BillAssignment(newBillRecord, billedAssignmentGuid)
            Next
            ExecuteBill_EquipmentAndServices__ApplyOrphanRefunds(newBillRecord)
        End Sub

        ''' <summary>
        ''' Loads the account management data for the assignment and validates it before the ranges
        ''' are taken. The recurring and one-time billing ranges are then extracted for this bill's
        ''' account only.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices__BillAssignment(ByVal newBillRecord As BillHistoryRecord, ByVal billedAssnGuid As Guid)
            Dim accountGuid = newBillRecord.BillingAccountGUID

            Dim accountManagementData As AccountManagementData = m_executionCommands.CmdAccountInfo.LoadAccounts(billedAssnGuid)
            m_executionCommands.CmdManageInvalidAccountRange.ValidateAccountData(billedAssnGuid, accountManagementData)
            ' These two ranges are computed once per parent and reused unchanged for the parent
            ' and all its dependent children.
            Dim allRecurringRange As AccountManagementList = accountManagementData.GetBillingRangeListForAccount(accountGuid, DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges)
            Dim allOneTimeRange As AccountManagementList = accountManagementData.GetBillingRangeListForAccount(accountGuid, DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges)

            ExecuteBill_EquipmentAndServices__BillAssignment_OneTimeAndRecurring(newBillRecord, billedAssnGuid, allRecurringRange, allOneTimeRange)

            ExecuteBill_EquipmentAndServices__BillAssignment_BillDependentChildren(newBillRecord, billedAssnGuid, allRecurringRange, allOneTimeRange)

        End Sub

        ''' <summary>
        ''' Dependent children are billed with the parent's ranges, not ranges loaded for the child.
        ''' Each child goes through the same one-time and recurring step as the parent.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices__BillAssignment_BillDependentChildren(ByVal newBillRecord As BillHistoryRecord, ByVal billedAssnGuid As Guid, ByVal allRecurringRange As AccountManagementList, ByVal allOneTimeRange As AccountManagementList)
            Dim dependentChildBilledAssignmentList As List(Of Guid) = m_executionCommands.CmdGetDependentChildBilledAssignmentList.LoadChildList(billedAssnGuid)
            If dependentChildBilledAssignmentList.Count = 0 Then Exit Sub
            For Each childBilledAssignmentGuid As Guid In dependentChildBilledAssignmentList
                ExecuteBill_EquipmentAndServices__BillAssignment_OneTimeAndRecurring(newBillRecord, childBilledAssignmentGuid, allRecurringRange, allOneTimeRange)
            Next
        End Sub

#End Region

    End Class

#End Region

End Class
