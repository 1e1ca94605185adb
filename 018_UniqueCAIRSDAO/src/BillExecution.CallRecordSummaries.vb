' Bills a billing account's call records and totals their cost. Calls that match the account, fall
' on or before the bill-to day and are not yet on a billing run are stamped with the new bill
' record's GUID. Their cost is then summed into mission-funded and non-mission-funded charges on
' that record. Do-not-bill call types are left out of the stamping and cost queries and count as
' zero cost in summaries; mission-funded types form a separate total only when the account itself
' is mission funded. The summary insert and the non-balance cost queries read calls by the bill's
' GUID, so they only see calls already stamped. With ForBalanceOnly set, nothing is written and
' the same unbilled-call search is summed instead.
Imports Unique.CAIRS.Common.DTO
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.DateRange
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities

Friend Partial Class BillExecution
    Inherits DAOBase

    Partial Private Class BillManager
        Inherits DAOBase
        Implements IDisposable

        ''' <summary>
        ''' Inserts one summary row per combination of the dimensions this summary table has
        ''' (directory number, site, org, type of service, call type), aggregated from the calls
        ''' stamped with the new bill's GUID. The INSERT column list, SELECT list and GROUP BY are
        ''' each built from the same Has...Field flags in the same order, so a new dimension must go
        ''' into all three or the columns will shift or the grouping will fail.
        ''' </summary>
        Private Sub ExecuteBill_CallRecords_AddNewGenericCallSummary(schCallSummary As BilledAssignmentCallSummaryBase, newBillRecord As BillHistoryRecord, specialCallTypes As CallTypeSpecialBillingInfo)
            ' Balance-only runs never stamp calls, so there is nothing to summarize and nothing
            ' may be written.
            If ForBalanceOnly Then Return
            If m_processManager IsNot Nothing Then m_processManager.UpdateMessage("Updating billed call summary by " & schCallSummary.FieldDef.GetSummarizedFieldDescription() & ".", ServiceManagerLogging.NotificationLevel.Standard)

            Dim schCallRecord As New Common.Schema.CallRecord
            Dim scHCallTypes As New Common.Schema.UCE_CallTypes

            ' This helper only supplies the command builder; the built command is run through
            ' m_daoHelper.DB below.
            Dim db As New DAOHelper(Nothing, Nothing, Nothing)
            Dim sqlBuilder = New DAOHelper.DAOCommandBuilder(db)

            sqlBuilder.AddRawSQLText("INSERT INTO ")
            sqlBuilder.AddRawSQLText(schCallSummary.TableName)
            sqlBuilder.AddRawSQLText("(")
            ' The billed-history column is filled from the calls' BillingRunGUID, which the WHERE
            ' clause pins to the new bill's GUID.
            sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnBilledHistoryGUID)
            If schCallSummary.FieldDef.HasDirectoryNumberField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnDirectoryNumber)
            End If
            If schCallSummary.FieldDef.HasSiteGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnSiteGUID)
            End If
            If schCallSummary.FieldDef.HasOrgGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnOrgGUID)
            End If
            If schCallSummary.FieldDef.HasTypeOfServiceGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnTypeOfServiceGUID)
            End If
            If schCallSummary.FieldDef.HasCallTypeField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnCallType)
            End If
            ' The four measure columns always follow the optional dimensions, in this order: total
            ' cost, mission-funded cost, call count, total minutes.
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnTotalCost)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnMissionFundedCost)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnCallCount)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText(schCallSummary.FieldDef.FnTotalMinutes)
            sqlBuilder.AddRawSQLText(")")
            sqlBuilder.AddRawSQLText(" SELECT ")
            sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID))
            If schCallSummary.FieldDef.HasDirectoryNumberField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Extension))
            End If
            If schCallSummary.FieldDef.HasSiteGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.SiteGUID))
            End If
            If schCallSummary.FieldDef.HasOrgGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.OrgGUID))
            End If
            If schCallSummary.FieldDef.HasTypeOfServiceGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                ' Type of service comes from the call-types table, so this column only resolves
                ' when the FROM clause below adds the outer join, which it does under the same
                ' flag.
                sqlBuilder.AddRawSQLText(scHCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.TypeOfServiceGUID))
            End If
            If schCallSummary.FieldDef.HasCallTypeField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type))
            End If
            sqlBuilder.AddCommaToSQLText()

            ' Chooses how the two cost columns are computed. With no mission-funded types,
            ' mission-funded cost is the constant 0 and total cost is either the plain sum or the
            ' sum with do-not-bill types zeroed.
            If specialCallTypes.LstMissionFunded.Count = 0 Then
                If specialCallTypes.LstDoNotBill.Count = 0 Then
                    sqlBuilder.AddRawSQLText("SUM(")
                    sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Cost))
                    sqlBuilder.AddRawSQLText(")")
                Else
                    ' Each do-not-bill type becomes a WHEN arm that contributes 0, so such calls
                    ' still count toward call count and minutes but not toward cost. For
                    ' do-not-bill types B and C this gives SUM(CASE WHEN type = B THEN 0 WHEN type
                    ' = C THEN 0 ELSE cost END).
                    Dim callType As String = schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type)

                    sqlBuilder.AddRawSQLText("SUM(")
                    sqlBuilder.AddRawSQLText("CASE")
                    For Each dontCallType In specialCallTypes.LstDoNotBill
                        sqlBuilder.AddRawSQLText(" WHEN ")
                        sqlBuilder.AddSQLExpression(callType, "=", dontCallType, DbType.String)
                        sqlBuilder.AddRawSQLText(" THEN 0 ")
                    Next
                    sqlBuilder.AddRawSQLText(" ELSE ")
                    sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Cost))
                    sqlBuilder.AddRawSQLText(" END")
                    sqlBuilder.AddRawSQLText(")")
                End If

                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText("0")
            Else
                ' Both cost columns use CASE chains whose WHEN arms are tested in order,
                ' mission-funded types first. With mission-funded A and do-not-bill B, total cost
                ' is SUM(CASE WHEN type=A THEN 0 WHEN type=B THEN 0 ELSE cost END) and
                ' mission-funded cost is SUM(CASE WHEN type=A THEN cost WHEN type=B THEN 0 ELSE 0
                ' END). A type in both lists lands in the mission-funded arm.
                Dim callType2 As String = schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type)
                Dim callType3 As String = schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type)

                sqlBuilder.AddRawSQLText("SUM(")
                sqlBuilder.AddRawSQLText("CASE")
                For Each missionCallType In specialCallTypes.LstMissionFunded
                    sqlBuilder.AddRawSQLText(" WHEN ")
                    sqlBuilder.AddSQLExpression(callType2, "=", missionCallType, DbType.String)
                    sqlBuilder.AddRawSQLText(" THEN 0 ")
                Next
                For Each dontCallType In specialCallTypes.LstDoNotBill
                    sqlBuilder.AddRawSQLText(" WHEN ")
                    sqlBuilder.AddSQLExpression(callType3, "=", dontCallType, DbType.String)
                    sqlBuilder.AddRawSQLText(" THEN 0 ")
                Next
                sqlBuilder.AddRawSQLText(" ELSE ")
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Cost))
                sqlBuilder.AddRawSQLText(" END")
                sqlBuilder.AddRawSQLText(")")

                ' Second cost column: only mission-funded calls contribute their cost; every other
                ' call contributes 0.
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText("SUM(")
                sqlBuilder.AddRawSQLText("CASE")
                For Each missionCallType In specialCallTypes.LstMissionFunded
                    sqlBuilder.AddRawSQLText(" WHEN ")
                    sqlBuilder.AddSQLExpression(callType2, "=", missionCallType, DbType.String)
                    sqlBuilder.AddRawSQLText(" THEN ")
                    sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Cost))
                Next
                For Each dontCallType In specialCallTypes.LstDoNotBill
                    sqlBuilder.AddRawSQLText(" WHEN ")
                    sqlBuilder.AddSQLExpression(callType3, "=", dontCallType, DbType.String)
                    sqlBuilder.AddRawSQLText(" THEN 0 ")
                Next
                sqlBuilder.AddRawSQLText(" ELSE ")
                sqlBuilder.AddRawSQLText("0")
                sqlBuilder.AddRawSQLText(" END")
                sqlBuilder.AddRawSQLText(")")
            End If

            sqlBuilder.AddCommaToSQLText()
            ' Counts every grouped call, including do-not-bill and mission-funded ones, because
            ' only the cost columns filter by type.
            sqlBuilder.AddRawSQLText("COUNT(*)")

            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText("SUM(")
            sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Minutes))
            sqlBuilder.AddRawSQLText(")")

            sqlBuilder.AddRawSQLText(" FROM ")
            ' The left outer join keeps calls whose call type has no row in the call-types table;
            ' their type of service is NULL, and those calls group together.
            If schCallSummary.FieldDef.HasTypeOfServiceGUIDField Then
                sqlBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schCallRecord.TableName, schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type, False), scHCallTypes.TableName, scHCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type, False), True, Nothing))
            Else
                sqlBuilder.AddRawSQLText(schCallRecord.TableName)
            End If

            sqlBuilder.AddRawSQLText(" WHERE ")
            ' Only calls already stamped with this bill's GUID are summarized.
            sqlBuilder.AddSQLExpression(schCallRecord.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID), "=", newBillRecord.Guid, DbType.Guid)

            sqlBuilder.AddRawSQLText(" GROUP BY ")
            sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID))
            If schCallSummary.FieldDef.HasDirectoryNumberField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Extension))
            End If
            If schCallSummary.FieldDef.HasSiteGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.SiteGUID))
            End If
            If schCallSummary.FieldDef.HasOrgGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.OrgGUID))
            End If
            If schCallSummary.FieldDef.HasTypeOfServiceGUIDField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(scHCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.TypeOfServiceGUID))
            End If
            If schCallSummary.FieldDef.HasCallTypeField Then
                sqlBuilder.AddCommaToSQLText()
                sqlBuilder.AddRawSQLText(schCallRecord.Fn(Common.Schema.CallRecord.Fields.Call_Type))
            End If

            ' Runs on the manager's shared DB with the standard timeout. The row count is not
            ' checked, so an empty selection just inserts nothing.
            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                cmd.CommandTimeout = DisplayBuilder.CommandTimeout
                m_daoHelper.DB.ExecuteNonQuery(cmd)
            End Using
        End Sub

        ''' <summary>
        ''' Stamps unbilled calls with the new bill's GUID, then adds two totals to the record:
        ''' non-mission-funded and mission-funded call charges. Returns the number of call rows
        ''' stamped, which is 0 in balance-only mode.
        ''' </summary>
        Private Function ExecuteBill_CallRecords_UpdateBilledHistoryReference(newBillRecord As BillHistoryRecord, specialCallTypes As CallTypeSpecialBillingInfo) As Integer
            ' Read once so both totals use the same account funding setting. In GetTotalCost it
            ' decides whether mission-funded types are split out or billed with the rest.
            Dim isAccountFunded As Boolean = newBillRecord.IsAccountMissionFunded()
            Dim updateRows As Integer = ExecuteBill_CallRecords_UpdateBilledHistoryReference_DoUpdate(newBillRecord, specialCallTypes)

            ' The stamping must come before these queries, because outside balance-only mode they
            ' select calls by the bill's GUID.
            newBillRecord.AddNonMissionFundedCallCharge(ExecuteBill_CallRecords_GetTotalCost(newBillRecord, isAccountFunded, False, specialCallTypes))
            newBillRecord.AddMissionFundedCallCharge(ExecuteBill_CallRecords_GetTotalCost(newBillRecord, isAccountFunded, True, specialCallTypes))

            Return updateRows
        End Function

        ''' <summary>
        ''' Sets BillingRunGUID on every call the unbilled search matches, except do-not-bill types,
        ''' and returns the affected row count. Mission-funded types are stamped too; only the cost
        ''' queries separate them later.
        ''' </summary>
        Private Function ExecuteBill_CallRecords_UpdateBilledHistoryReference_DoUpdate(newBillRecord As BillHistoryRecord, specialCallTypes As CallTypeSpecialBillingInfo) As Integer
            If ForBalanceOnly Then Return 0

            Dim call_ As New Common.Schema.CallRecord

            Dim db As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim sqlBuilder = db.CreateCommandBuilder()

            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(call_.TableName)
            sqlBuilder.AddRawSQLText(" SET ")
            sqlBuilder.AddSQLExpression(call_.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID, False), "=", newBillRecord.Guid, DbType.Guid)

            sqlBuilder.AddWhereClause()
            ' The search writes its conditions straight after WHERE and leaves no trailing AND, so
            ' the do-not-bill exclusions can be appended, each with its own AND.
            ExecuteBill_CallRecords_AddUnbilledCallsSearch(newBillRecord, call_, sqlBuilder)
            AddSpecialCallTypeSearchIfNeeded_ExcludeUnbilledTypes(sqlBuilder, specialCallTypes, call_)

            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                Return db.ExecutionManager.ExecuteNonQuery(cmd)
            End Using
        End Function

        ''' <summary>
        ''' Appends the conditions that pick this account's calls still waiting to be billed:
        ''' matching billing account, dated on or before the end of the bill-to day, and not yet
        ''' attached to any billing run. The caller must already have written WHERE. The conditions
        ''' are joined by AND, with none before the first or after the last.
        ''' </summary>
        Private Sub ExecuteBill_CallRecords_AddUnbilledCallsSearch(newBillRecord As BillHistoryRecord, schCall As Common.Schema.CallRecord, sqlBuilder As ICommandBuilder)
            Dim allowPriorFiscalYearUnbilledCharges As Boolean
            ' The system setting defaults to False when absent, which limits official accounts to
            ' the current fiscal year.
            Using setting = New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                allowPriorFiscalYearUnbilledCharges = setting.GetValueAsBoolean("Bill official calls from prior fiscal years", False)
            End Using
            If Not allowPriorFiscalYearUnbilledCharges Then
                ' Only official accounts get the fiscal-year floor; other account types may pick
                ' up calls from any earlier date.
                If newBillRecord.AccountType = Common.Schema.BillingAccount.Account_Type.OFFICIAL Then
                    sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Date, False), ">=", CType(newBillRecord.FiscalYearRange, IDateRange).StartDate, DbType.DateTime)
                    sqlBuilder.AddRawSQLText(" AND ")
                End If
            End If
            sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BACGUID, False), "=", newBillRecord.BillingAccountGUID, DbType.Guid)

            sqlBuilder.AddRawSQLText(" AND ")
            ' Widens the bill-to date to the last second of that day. With BillToDate at midnight,
            ' a call at 23:59:30 that day is included, but a call just after the next midnight is
            ' not.
            Dim endDateTime As Date = newBillRecord.BillToDate.AddDays(1).AddSeconds(-1)
            sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Date, False), "<=", endDateTime, DbType.DateTime)

            sqlBuilder.AddRawSQLText(" AND ")
            ' A NULL BillingRunGUID marks a call that no run has billed, which keeps one call from
            ' being stamped by two bills.
            sqlBuilder.AddSQLNullExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID, True), " IS ")
        End Sub

        ''' <summary>
        ''' Returns the summed call cost for one of the two charge buckets; isTypeFunded selects the
        ''' mission-funded bucket. For an account that is not mission funded, that bucket is 0 and
        ''' the other bucket takes every billable call. A NULL from SUM over no rows converts to 0.
        ''' </summary>
        Private Function ExecuteBill_CallRecords_GetTotalCost(newBillRecord As BillHistoryRecord, isAccountFunded As Boolean, isTypeFunded As Boolean, specialCallTypes As CallTypeSpecialBillingInfo) As Decimal
            ' A non-funded account asking for the funded bucket needs no query.
            If False = isAccountFunded AndAlso isTypeFunded Then Return 0

            Dim db As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

            Dim billingAccountGUID As Guid = newBillRecord.BillingAccountGUID
            Dim endDateTime As Date = newBillRecord.BillToDate.AddDays(1).AddSeconds(-1)
            Dim schCall As New Common.Schema.CallRecord

            Dim selectFields = New List(Of DAODataCommand.ISelectField)
            selectFields.Add(DAODataCommand.SelectField.CreateMatching(schCall.Fn(Common.Schema.CallRecord.Fields.Cost, False), SQLAggregateFunction.SUM))
            Dim sqlBuilder = db.CreateCommandBuilder()
            sqlBuilder.AddSelectFromTableWithFieldList(selectFields, schCall.TableName, False)

            sqlBuilder.AddWhereClause()
            ' Balance-only runs never stamp calls, so the unbilled search stands in for the bill's
            ' GUID. Both modes are meant to select the same set of calls.
            If ForBalanceOnly Then
                ExecuteBill_CallRecords_AddUnbilledCallsSearch(newBillRecord, schCall, sqlBuilder)
            Else
                sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID, False), "=", newBillRecord.Guid, DbType.Guid)
            End If
            ' Adds the do-not-bill exclusions. For funded accounts it also either restricts to or
            ' excludes mission-funded types, depending on isTypeFunded.
            AddSpecialCallTypeSearchIfNeeded(sqlBuilder, isAccountFunded, isTypeFunded, specialCallTypes, schCall)

            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                Return ConvHelper.TryDecimal(db.ExecutionManager.ExecuteScalar(cmd), 0D)
            End Using
        End Function

        ''' <summary>
        ''' Stamps this account's unbilled calls dated before the bill-to end, or in balance-only
        ''' mode sums them, and adds the resulting costs to the bill record. Returns the number of
        ''' stamped rows, or 0 when nothing was written.
        ''' </summary>
        Private Function ExecuteBill_CallRecords_UpdateBilledHistoryReferenceDetail(newBillRecord As BillHistoryRecord, isAccountFunded As Boolean, isTypeFunded As Boolean, specialCallTypes As CallTypeSpecialBillingInfo) As Integer
            Dim db As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim sqlBuilder = db.CreateCommandBuilder
            Dim billingExecutionGUID As Guid = newBillRecord.Guid
            Dim billingAccountGUID As Guid = newBillRecord.BillingAccountGUID
            Dim endDateTime As Date = newBillRecord.BillToDate.AddDays(1).AddSeconds(-1)

            Dim schCall As New Common.Schema.CallRecord
            Dim schBilledHistory As New BilledHistory

            If m_processManager IsNot Nothing Then m_processManager.UpdateMessage("Updating call record billed history reference.", ServiceManagerLogging.NotificationLevel.Standard)

            'Note - if we are only calcing the account charges and not actually billing -- bypass updating the cost for the execution.
            '       We assume that billed calls have the same cost as the billing execution, and we will capture
            '       the call costs by executing the other delegates. (AccountCharge/NonBilled calls)
            If ForBalanceOnly Then
                sqlBuilder.AddRawSQLText("SELECT ")
                ' When both flags are set, the balance-only query returns the constant 0 while
                ' still applying the same filters.
                If isAccountFunded AndAlso isTypeFunded Then
                    sqlBuilder.AddRawSQLText(" 0 ")
                Else
                    sqlBuilder.AddRawSQLText("SUM(")
                    sqlBuilder.AddRawSQLText(schCall.Fn(Common.Schema.CallRecord.Fields.Cost, False))
                    sqlBuilder.AddRawSQLText(")")
                End If
                sqlBuilder.AddRawSQLText(" FROM ")
                sqlBuilder.AddRawSQLText(schCall.TableName)
            Else
                sqlBuilder.AddRawSQLText("UPDATE ")
                sqlBuilder.AddRawSQLText(schCall.TableName)
                sqlBuilder.AddRawSQLText(" SET ")
                sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID, False), "=", billingExecutionGUID, DbType.Guid)
            End If
            ' The SELECT and UPDATE forms share these filters: this account, dated before the end
            ' of the bill-to day, and not yet on a billing run.
            sqlBuilder.AddRawSQLText(" WHERE ")
            sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BACGUID, False), "=", billingAccountGUID, DbType.Guid)
            sqlBuilder.AddRawSQLText(" AND ")
            sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Date, False), "<", endDateTime, DbType.DateTime)
            sqlBuilder.AddRawSQLText(" AND ")
            sqlBuilder.AddSQLNullExpression(schCall.Fn(Common.Schema.CallRecord.Fields.BillingRunGUID, True), " IS ")
            AddSpecialCallTypeSearchIfNeeded(sqlBuilder, isAccountFunded, isTypeFunded, specialCallTypes, schCall)

            If ForBalanceOnly Then
                'Use an execute scalar to get the total costs and then leave
                sqlBuilder.AddRawSQLText(" AND ")
                ' Appended only in balance-only mode; the UPDATE form stamps calls whether or not
                ' their cost is NULL.
                sqlBuilder.AddSQLNullExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Cost, True), " IS NOT ")
                Dim selectCmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                ' The whole balance-only sum goes to the non-mission-funded charge, whatever the
                ' funding flags are.
                newBillRecord.AddNonMissionFundedCallCharge(ConvHelper.TryDecimal(db.ExecutionManager.ExecuteScalar(selectCmd), 0D))
                Return 0
            End If

            Dim updateRows As Integer
            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                ' Uses the extended timeout, unlike the standard timeout used by the summary
                ' insert.
                cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
                updateRows = db.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

            ' When no calls were stamped, a zero charge is still added and both summary queries
            ' are skipped.
            If updateRows = 0 Then
                If m_processManager IsNot Nothing Then m_processManager.UpdateMessage("There were no call records to bill for this account.", ServiceManagerLogging.NotificationLevel.Standard)
                newBillRecord.AddNonMissionFundedCallCharge(0D)
                Return updateRows
            End If

            If m_processManager IsNot Nothing Then m_processManager.UpdateMessage("Getting total cost for billed calls.", ServiceManagerLogging.NotificationLevel.Standard)
            ' Both summary queries select by the bill's GUID, so they run only after the UPDATE.
            ' The first feeds the non-mission-funded charge and the second the mission-funded one.
            sqlBuilder = ExecuteBill_CallRecords_UpdateBilledHistoryReferenceDetail_BuildCallSummary(schCall.TableName, billingExecutionGUID, isAccountFunded, isTypeFunded, specialCallTypes)
            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                newBillRecord.AddNonMissionFundedCallCharge(ConvHelper.TryDecimal(db.ExecutionManager.ExecuteScalar(cmd), 0D))
            End Using

            If m_processManager IsNot Nothing Then m_processManager.UpdateMessage("Getting total cost for reimbursable billed calls.", ServiceManagerLogging.NotificationLevel.Standard)
            sqlBuilder = ExecuteBill_CallRecords_UpdateBilledHistoryReferenceDetail_BuildCallSummary("CallRecordList", billingExecutionGUID, isAccountFunded, isTypeFunded, specialCallTypes)
            Using cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
                newBillRecord.AddMissionFundedCallCharge(ConvHelper.TryDecimal(db.ExecutionManager.ExecuteScalar(cmd), 0D))
            End Using

            Return updateRows

        End Function

        ''' <summary>
        ''' Adds one AND type &lt;&gt; value condition per do-not-bill type, and nothing for an
        ''' empty list. Callers must already have written at least one condition, because each item
        ''' starts with AND.
        ''' </summary>
        Private Sub AddSpecialCallTypeSearchIfNeeded_ExcludeUnbilledTypes(sqlBuilder As ICommandBuilder, specialCallTypes As CallTypeSpecialBillingInfo, schCall As Common.Schema.CallRecord)
            For Each callType In specialCallTypes.LstDoNotBill
                sqlBuilder.AddAndClause()
                sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Type, False), " <> ", callType, DbType.String)
            Next
        End Sub

        ''' <summary>
        ''' Adds the call-type filters for one cost bucket, and always excludes do-not-bill types.
        ''' For an account that is not mission funded, nothing more is added. For a funded account,
        ''' isTypeFunded restricts to the listed mission-funded types; otherwise each listed type is
        ''' excluded. With funded types A and B, the funded bucket adds AND (type = A OR type = B),
        ''' and the other bucket adds AND type &lt;&gt; A AND type &lt;&gt; B.
        ''' </summary>
        Private Sub AddSpecialCallTypeSearchIfNeeded(sqlBuilder As ICommandBuilder, isAccountFunded As Boolean, isTypeFunded As Boolean, specialCallTypes As CallTypeSpecialBillingInfo, schCall As Common.Schema.CallRecord)
            AddSpecialCallTypeSearchIfNeeded_ExcludeUnbilledTypes(sqlBuilder, specialCallTypes, schCall)
            If Not isAccountFunded Then Return
            If isTypeFunded Then
                sqlBuilder.AddAndClause()
                sqlBuilder.AddRawSQLText("(")
                If specialCallTypes.LstMissionFunded.Any Then
                    Dim finishedFirstOne As Boolean = False
                    For Each callType In specialCallTypes.LstMissionFunded
                        ' OR goes only between items, so the parenthesized group never starts with
                        ' OR.
                        If finishedFirstOne Then sqlBuilder.AddOrClause()
                        sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Type, False), "=", callType, DbType.String)
                        finishedFirstOne = True
                    Next
                Else
                    ' With no funded types listed, the parentheses still need a condition, so
                    ' a GUID IS NULL test stands in; the funded part then matches
                    ' only calls whose GUID is NULL.
                    sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.GUID, False), " IS ", DBNull.Value, DbType.Guid)
                End If
                sqlBuilder.AddRawSQLText(")")
            Else
                For Each callType In specialCallTypes.LstMissionFunded
                    sqlBuilder.AddAndClause()
                    sqlBuilder.AddSQLExpression(schCall.Fn(Common.Schema.CallRecord.Fields.Call_Type, False), "<>", callType, DbType.String)
                Next
            End If
        End Sub

    End Class

End Class
