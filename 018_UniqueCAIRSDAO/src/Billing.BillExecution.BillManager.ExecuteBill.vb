Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CoreBase.DateRange
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.CoreBase
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.DAO.BillingExpenseEnum
Imports Unique.Utilities.Search

Partial Friend Class BillExecution

#Region "Bill Service Manager"

    Partial Private Class BillManager
        Inherits DAOBase
        Implements System.IDisposable

#Region "Bill Manager"

#End Region 'Bill Manager

#Region " Bill each charge type "


#Region " Recurring charges "

        Private Sub ExecuteBill__RecurringCharges_BillItems(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader,
                                                                ByVal accountGuid As Guid, ByVal cnxBillItem As Root.DAOCore.IConnectionManager,
                                                                ByVal billAssnGuid As Guid,
                                                                ByVal lstRecurring As IEnumerable(Of DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic),
                                                                ByVal orgGuid As Guid, ByVal siteGuid As Guid)
            ' An empty list returns before the start and finish messages are logged.
            If Not lstRecurring.Any() Then Return
            Dim isReimbursable As Boolean
            Dim swTotal As Stopwatch = Stopwatch.StartNew()
            LogUpdateMessage("Started billing recurring items.", ServiceManagerLogging.NotificationLevel.Standard)
            For Each itemHist As DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic In lstRecurring
                Dim swSingle As Stopwatch = Stopwatch.StartNew()
                'If the recurring item does not pass all the billing criteria, then skip it
                If Not ResolveRecurringCostBilling(itemHist) Then
                    Continue For
                End If
                ' Structure value, so Nothing gives zeroed fields; every field is set below.
                Dim chargeValues As RecurringChargeItemValues = Nothing

                ' A missing cost bills as 0 and a missing quantity as 1, so a charge row is still
                ' written for items without a cost.
                chargeValues.RecurringCost = itemHist.RecurringCost.GetValueOrDefault(0)
                chargeValues.Quantity = itemHist.Quantity.GetValueOrDefault(1)
                chargeValues.ItemGuid = itemHist.GUID
                chargeValues.InstallDate = itemHist.InstallDate
                chargeValues.DeleteDate = itemHist.DeleteDate
                chargeValues.LastBillDate = itemHist.LastBillDate

                'Check for duplicate item
                If accountReader IsNot Nothing Then
                    ' Only a never-billed item gets the database check. It is skipped if a row
                    ' with the same item GUID, under this billed assignment account, already has a
                    ' Last_Bill_Date. That account GUID is the value written to
                    ' BilledAssignmentAccountGUID when a row is added.
                    If Not chargeValues.LastBillDate.HasValue Then
                        'Never been billed. Must check for other items not linked to this assignment.  Other bill side links may
                        'have been billed whereas this link is /always/ billed on TYCR10
                        Dim searchGroup As Search.Group
                        searchGroup = New Search.Group(Search.SearchOperator.AND)
                        searchGroup.AddItemToSearch(New Search.Item("GUID", "=", chargeValues.ItemGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                        searchGroup.AddItemToSearch(New Search.Item("BilledAssignmentAccountGUID", "=", accountReader.GUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                        searchGroup.AddItemToSearch(New Search.Item("Last_Bill_Date", " IS NOT ", DBNull.Value, DbType.Date, "", Search.SimpleSqlFunctionType.None))

                        If RecordInUse(Me.m_daoHelper, "EquipmentServiceBilledRecurringHistory", searchGroup) Then
                            Continue For
                        End If

                    Else
                        ' Only an exact match with the account's billing end date counts as fully
                        ' billed. A later or earlier last bill date falls through and is billed
                        ' again.
                        If accountReader.Billing_End_Date.HasValue Then
                            If chargeValues.LastBillDate.Value = accountReader.Billing_End_Date.Value Then
                                Continue For
                            End If
                        End If
                    End If
                End If

                'Check if the charge is ultimately reimbursable
                isReimbursable = False
                ' Mission funded only when both the account and this assignment item are mission
                ' funded.
                If newBillRecord.IsAccountMissionFunded AndAlso IsBillAssignmentItemMissionFunded(chargeValues.ItemGuid) Then
                    'If the assignment is mission funded and the item is mission funded then record it in that field.
                    isReimbursable = True
                End If

                'lookup the type of service based on account/billable costtypeguid assoc for override
                Dim typeOfService As Common.Helpers.DAOCore.Billing.TypeOfServiceAllRecordLoader.TypeOfServiceDTO
                typeOfService = m_executionCommands.CmdTypeOfService.GetNullDTO()
                Dim tosGuid As Guid
                tosGuid = m_executionCommands.CmdAccountTypeOfServiceOverride.LoadTypeOfService(accountGuid, itemHist.BillableCostTypeGUID)
                ' A type-of-service override replaces the reimbursable flag outright. It can turn
                ' mission funding on for an account that is not mission funded, or off for one
                ' that is. With no override, the null DTO from GetNullDTO is passed on.
                If tosGuid <> Guid.Empty Then
                    typeOfService = m_executionCommands.CmdTypeOfService.GetTypeOfService(tosGuid)
                    isReimbursable = typeOfService.MissionFunded
                End If

                ExecuteBill__RecurringCharges_BillSingleItem(newBillRecord, accountReader, accountGuid, cnxBillItem, chargeValues, orgGuid, siteGuid, isReimbursable, typeOfService)
                swSingle.Stop()
                LogUpdateMessage(String.Format("Finished single recurring record in {0} minutes.", swSingle.Elapsed.TotalMinutes), ServiceManagerLogging.NotificationLevel.Diagnostic)
            Next
            swTotal.Stop()
            LogUpdateMessage(String.Format("Finished billing reucurring in {0} minutes.", swTotal.Elapsed.TotalMinutes), ServiceManagerLogging.NotificationLevel.Standard)
        End Sub

        Private Sub ExecuteBill__RecurringCharges_BillSingleItem(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader,
                                                                 ByVal accountGuid As Guid, ByVal cnxBillItem As Root.DAOCore.IConnectionManager,
                                                                 ByVal chargeValues As RecurringChargeItemValues,
                                                                 ByVal orgGuid As Guid, ByVal siteGuid As Guid, ByVal isReimbursable As Boolean, ByVal typeOfServiceOverride As Common.Helpers.DAOCore.Billing.TypeOfServiceAllRecordLoader.TypeOfServiceDTO)
            ' Accounts whose billing starts after this run's bill-to date get nothing for this
            ' item.
            If accountReader IsNot Nothing Then
                'Check account start date/end date
                If accountReader.Billing_Start_Date > newBillRecord.BillToDate Then
                    'Account is not active during this bill date range
                    Return
                End If
            End If

            ' A charge deleted inside any closed period is not billed at all, even for days before
            ' the closure.
            If newBillRecord.LstClosedDates.Any Then
                'If start date is before the account close/archive date, then the start date is set to the start
                'of the date range after those close dates
                If ConvHelper.TryDate(chargeValues.DeleteDate).HasValue Then
                    Dim listContainsDate As Boolean
                    Dim closeDates As New Common.Helpers.DAOCore.Billing.RangeManager(Of BillingRange)
                    'Check the lst close dates and verify whether the delete date is within any of the close records.
                    'If it is, no billing can occur.
                    listContainsDate = closeDates.RangeListContainsDate(newBillRecord.LstClosedDates, chargeValues.DeleteDate.Value)
                    If listContainsDate Then Return
                End If
            End If

            Dim billDates As BillDateRangeForRecurring = ExecuteBill__RecurringCharges_BillSingleItem_GetBillDates(newBillRecord, accountReader, chargeValues)

            Dim prorateRecurringCost As Decimal
            prorateRecurringCost = Me.ProrateRecurringCost(chargeValues, billDates)

            ExecuteBill__RecurringCharges_BillSingleItem_AddRecord(newBillRecord, accountGuid, chargeValues.ItemGuid, prorateRecurringCost, cnxBillItem, billDates.BillFromDate, billDates.BillToDate, accountReader, orgGuid, siteGuid, isReimbursable, typeOfServiceOverride)
        End Sub

        Private Structure RecurringChargeItemValues
            Dim ItemGuid As Guid
            Dim RecurringCost As Decimal
            Dim Quantity As Decimal
            Dim InstallDate As Date
            Dim DeleteDate As Nullable(Of Date)
            Dim LastBillDate As Nullable(Of Date)

        End Structure

        Private Function ProrateRecurringCost(ByVal chargeValues As RecurringChargeItemValues,
                                              ByVal billDates As BillDateRangeForRecurring) As Decimal

            Dim prorate As New Common.Helpers.Utility.Billing.ProrateChargeManager
            ProrateRecurringCost = prorate.ProrateRecurringCost(chargeValues.RecurringCost, chargeValues.Quantity, billDates.BillFromDate, billDates.BillToDate)
        End Function

        Private Structure BillDateRangeForRecurring
            Dim BillFromDate As Date
            Dim BillToDate As Date
        End Structure
        Private Function ExecuteBill__RecurringCharges_BillSingleItem_GetBillDates(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader,
                                                                                   ByVal chargeValues As RecurringChargeItemValues) As BillDateRangeForRecurring
            Dim instDate As Date
            Dim dates As New BillDateRangeForRecurring

            'Check the bill date to date to see if the install happened within the range
            If chargeValues.InstallDate > newBillRecord.BillFromDate Then
                'Must bill for the time range where the item was being used
                dates.BillFromDate = chargeValues.InstallDate
            Else
                'Install date occured before this billing cycle.  Now check the bill dates to see if the item has
                '  already been billed.
                If Not chargeValues.LastBillDate.HasValue Then
                    'Item has never been billed; Start the billing range from the day the
                    '  item was installed
                    dates.BillFromDate = chargeValues.InstallDate
                Else
                    'Item has been recently billed.  Start new bill from the day after the last billing date.
                    ' NOTE: This is the adjusted last bill date!
                    instDate = chargeValues.LastBillDate.Value
                    ' Resumes the day after the last billed day: last billed 31 Jan means billing
                    ' from 1 Feb. When the install date is after BillFromDate, the last bill date
                    ' is ignored and billing starts at install.
                    dates.BillFromDate = DateAdd(DateInterval.Day, 1, instDate)
                End If

            End If
            dates.BillToDate = newBillRecord.BillToDate

            If chargeValues.DeleteDate.HasValue Then
                '------------------------------
                'NOTE: Uninstalled dates are now inclsuive of the to date
                'We will always bill the uninstalled items on the day they
                'are uninstalled.  We will not "skip" billing for the time
                'range after they were deleted.
                '------------------------------

                instDate = chargeValues.DeleteDate.Value
                ' The delete day itself is billed: deleted 10 Mar in a period ending 31 Mar bills
                ' up to and including 10 Mar.
                If instDate < newBillRecord.BillToDate Then
                    'Set the range to bill from start to the uninstall date
                    dates.BillToDate = instDate
                End If
            End If

            If accountReader IsNot Nothing Then

                ' Clamps the start to the account's billing start; it runs after the install and
                ' last-bill rules so the account start wins.
                If accountReader.Billing_Start_Date > dates.BillFromDate Then
                    'The account started billing after we've started to bill the
                    'assignment items.
                    '    -This can happen if we've manually adjusted the billing dates
                    'Set the bill dates to start with the first bill date
                    dates.BillFromDate = accountReader.Billing_Start_Date
                End If

                'The account end date should be set to a specific day, not to a certain date/time.
                'We should let the account end have an EndOfDayBillToDate like this routine does.
                If accountReader.Billing_End_Date.HasValue Then
                    ' Clamps the end to the account's billing end. The comparison is on the stored
                    ' Date values as they are.
                    If accountReader.Billing_End_Date.Value < dates.BillToDate Then
                        'The account ends before the bill end date.
                        'Set the bill to date as the account end date
                        dates.BillToDate = accountReader.Billing_End_Date.Value
                    End If
                End If
            End If

            ' Runs after the account clamps, so a start moved by the account start can still be
            ' pushed past a closed range.
            If newBillRecord.LstClosedDates.Any Then
                'If start date is before the account close/archive date, then the start date is set to the start
                'of the date range after those close dates

                Dim dateRanges As New Common.Helpers.DAOCore.Billing.RangeManager(Of BillingRange)
                Dim closeDateRanges As List(Of BillingRange)
                Dim cb As BillingRange
                'Only keep billing up until the last closed date. Do not bill for the time the item
                'is in an account.  If the item is uninstalled prior to the account closure, we only
                'keep the time from start of account to the item uninstallation date, even if the
                'account was (ultimately) closed after the item's life cycle ended.
                Do
                    ' Each pass moves the start past one closed range containing it. Adjacent
                    ' closed ranges are stepped through one after another: with closed 1–15 Mar
                    ' and 16–20 Mar, a start of 10 Mar becomes 16 Mar, then 21 Mar. Only the start
                    ' moves; the bill-to date is not checked against closed ranges.
                    closeDateRanges = dateRanges.FindRangesContainingDate(newBillRecord.LstClosedDates, dates.BillFromDate)
                    If Not closeDateRanges.Any Then Exit Do


                    'Should be only 1 closeDateRange, since the dates were updated to fall outside of any existing range
                    cb = closeDateRanges.First
                    ' A closed range with no end gives no day to resume from, so billing this
                    ' charge cannot continue.
                    If Not cb.EndDate.HasValue Then Throw New ApplicationException("Invalid close date range for charge.  Unable to determine billing dates.")
                    dates.BillFromDate = DateAdd(DateInterval.Day, 1, cb.EndDate.Value)
                Loop
            End If

            Return dates
        End Function

        Private Sub ExecuteBill__RecurringCharges_BillSingleItem_AddRecord(ByVal newBillRecord As BillHistoryRecord,
                                                                           ByVal accountGuid As Guid, ByVal itemGuid As Guid, ByVal recurringCost As Decimal,
                                                                           ByVal cnx As Root.DAOCore.IConnectionManager,
                                                                           ByVal billFromDate As Date, ByVal billToDate As Date,
                                                                           ByVal accountReader As BillAccountReader,
                                                                           ByVal orgGuid As Guid, ByVal siteGuid As Guid, ByVal isReimbursable As Boolean, ByVal typeOfServiceOverride As Common.Helpers.DAOCore.Billing.TypeOfServiceAllRecordLoader.TypeOfServiceDTO)
            Dim SVBR As EquipmentServiceBilledRecurring
            Dim cmd As Root.DAOCore.IInsertCommandBuilder

            ' In balance-only mode no row is inserted, but the totals on the history record below
            ' are still added to.
            If Not ForBalanceOnly Then
                'Add recurring item record here
                SVBR = New EquipmentServiceBilledRecurring()

                cmd = cnx.CreateInsertCommandBuilder(SVBR.TableName)
                ' Every insert gets a new GUID, so repeating this call writes a second row rather
                ' than updating the first.
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.GUID), Guid.NewGuid, DbType.Guid)
                'Set item guid
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), itemGuid, DbType.Guid)
                'Set histroy guid
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), newBillRecord.Guid, DbType.Guid)
                'Set recurring cost
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), If(isReimbursable, 0D, recurringCost), DbType.Decimal)
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), If(isReimbursable, recurringCost, 0D), DbType.Decimal)
                'Set billing dates
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.Bill_From_Date), billFromDate, DbType.Date)
                cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date), billToDate, DbType.Date)
                'Add the account gui
                If accountReader IsNot Nothing Then
                    ' The account GUID is written only when there is an account reader. Rows
                    ' without it are not found by the duplicate check, which filters on this
                    ' column.
                    cmd.AddField(SVBR.Fn(EquipmentServiceBilledRecurring.Fields.BilledAssignmentAccountGUID), accountReader.GUID, DbType.Guid)
                End If

                ExecuteBill__BillSingleItem_AddHistoricalFields(cmd, SVBR, itemGuid, orgGuid, siteGuid, isReimbursable, typeOfServiceOverride)

                Using insertCmd As DbCommand = cmd.BuildDbCommand(True)
                    cnx.DAO.ExecutionManager.ExecuteNonQuery(insertCmd)
                End Using

            End If

            ' Totals follow the same reimbursable split as the inserted columns.
            If isReimbursable Then
                newBillRecord.AddMissionFundedRecurringCharge(recurringCost)
            Else
                newBillRecord.AddNonMissionFundedRecurringCharge(recurringCost)
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Per-account call type sets. Global defaults load first and account overrides after, so
        ''' an override's add or remove wins. The sets use the default string comparer, so matching
        ''' is case-sensitive.
        ''' </summary>
        Private Class CallTypeSpecialBillingInfo

            Public ReadOnly LstDoNotBill As New HashSet(Of String)

            Public ReadOnly LstMissionFunded As New HashSet(Of String)

            ''' <summary>Creates a new instance of CallTypeSpecialBillingInfo.</summary>
            Public Sub New(bacGuid As Guid)
                Me.BillingAccountGuid = bacGuid

                ' Must run before the override load, which removes entries from this set.
                LoadDoNotBillCallTypeList()
                LoadAccountOverrideDoNotBillCallTypeList()

                Using loader As New LoadAccountByGuidOrBilledAssignmentGuid
                    Dim acct As Common.Helpers.Table.Billing.Account.FieldValueClass = loader.LoadAccount(bacGuid)
                    ' Exit Sub inside Using still disposes the loader. For accounts that are not
                    ' mission funded, LstMissionFunded stays empty and the account's overrides are
                    ' not read.
                    If Not acct.MissionFunded Then Exit Sub
                End Using

                LoadMissionFundedCallTypeList()
                LoadAccountOverrideMissionFundedCallTypeList()

            End Sub

            Private Property BillingAccountGuid As Guid

            ''' <summary>Load the do not bill call types.</summary>
            Private Sub LoadDoNotBillCallTypeList()
                Dim ctSchema As New Common.Schema.UCE_CallTypes
                Dim ctColSCallTypeAuto As String = ctSchema.Fn(Common.Schema.UCE_CallTypes.Fields.CallTypeAutoBill)
                Dim ctColSCallType As String = ctSchema.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type)

                'only callType doesn't have access to do not bill
                Dim searchItem As Search.Item =
                    New Search.Item(ctColSCallTypeAuto, "=", True, DbType.Boolean, "", Search.SimpleSqlFunctionType.None)

                Dim daoi As New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmd As New DAOHelper.DAOCommandBuilder(daoi)
                cmd.AddRawSQLText("SELECT ")
                cmd.AddRawSQLText(ctColSCallType)
                cmd.AddRawSQLText(" FROM ")
                cmd.AddRawSQLText(ctSchema.TableName)
                cmd.AddRawSQLText(" WHERE ")
                cmd.AddSQLExpression(searchItem)

                Dim dt As DataTable
                Using daoCmd As DbCommand = cmd.BuildDbCommand(True)
                    dt = daoi.FillDataTable(daoCmd, ctSchema.TableName, False, False)
                End Using

                ' No auto-bill call types leaves the set empty; account overrides can still add to
                ' it.
                If Not ADOMod.IsDataTableWithRows(dt) Then Return

                Dim colIdxCT As Integer = dt.Columns(ctColSCallType).Ordinal
                For Each rowCT As DataRow In dt.Rows
                    ' Null call type values are skipped rather than added as empty entries.
                    If rowCT.IsNull(colIdxCT) Then Continue For
                    Dim ctValue As String = CType(rowCT(colIdxCT), String)

                    LstDoNotBill.Add(ctValue)
                Next

            End Sub
            ''' <summary>Load the account override call types for the account record.</summary>
            Private Sub LoadAccountOverrideDoNotBillCallTypeList()
                Dim daoi As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim cmd As ICommandBuilder = daoi.CreateCommandBuilder

                Dim schGACT As New Common.Schema.BillingAccountExcludeCallTypes
                Dim schCT As New Common.Schema.UCE_CallTypes

                cmd.AddSelectClause()
                cmd.AddRawSQLText(schCT.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type))
                cmd.AddCommaToSQLText()
                cmd.AddRawSQLText(schGACT.Fn(Common.Schema.BillingAccountExcludeCallTypes.Fields.CallTypeAutoBill))
                cmd.AddFromClause()

                cmd.AddInnerJoin(schGACT.TableName, schGACT.Fn(Common.Schema.BillingAccountExcludeCallTypes.Fields.CallTypeGUID),
                                 schCT.TableName, schCT.Fn(Common.Schema.UCE_CallTypes.Fields.GUID), True, Nothing, False)

                cmd.AddWhereClause()
                cmd.AddSQLExpression(schGACT.Fn(Common.Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID), "=", BillingAccountGuid, DbType.Guid)

                Dim dt As DataTable
                Using daoCmd As DbCommand = cmd.BuildDbCommand(True)
                    dt = daoi.FillManager.FillDataTable(daoCmd, schCT.TableName, False, False)

                    For Each dr As DataRow In dt.Rows
                        ' A null or unparseable flag counts as False, so that call type is
                        ' removed. Removing a call type not in the set has no effect.
                        Dim CTAutoBill As Boolean = ConvHelper.TryBoolean(dr(schGACT.Fn(Common.Schema.BillingAccountExcludeCallTypes.Fields.CallTypeAutoBill)), False)
                        Dim CT As String = StringManip.ObjectToString(dr(schCT.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type)))

                        ' Duplicate rows for the same call type resolve by row order, because the
                        ' last row read decides.
                        If CTAutoBill Then
                            LstDoNotBill.Add(CT)
                        Else
                            LstDoNotBill.Remove(CT)
                        End If
                    Next
                End Using

            End Sub

            ''' <summary>Load the mission funded call types for the specified billing Account.</summary>
            Private Sub LoadMissionFundedCallTypeList()
                Dim ctSchema As New Common.Schema.UCE_CallTypes
                Dim tosSchema As New Common.Schema.TypeOfService

                Dim ctColCallType As String = ctSchema.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type)
                Dim tosColReimbursable As String = tosSchema.Fn(Common.Schema.TypeOfService.Fields.Reimbursable)

                'CallTypes X TypeOfService(IsReimbursable) == True
                Dim searchItem As Search.Item =
                    New Search.Item(tosColReimbursable, "=", True, DbType.Boolean, "", Search.SimpleSqlFunctionType.None)

                Dim daoi As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim cmd As ICommandBuilder = daoi.CreateCommandBuilder()
                cmd.AddSelectClause()
                cmd.AddRawSQLText(ctColCallType)
                cmd.AddFromClause()
                cmd.AddRawSQLText(ADOMod.SQLInnerJoin(tosSchema.TableName, tosSchema.Fn(Common.Schema.TypeOfService.Fields.UCE_CallTypesID),
                                                      ctSchema.TableName, ctSchema.Fn(Common.Schema.UCE_CallTypes.Fields.GUID),
                                                      True, Nothing, False))
                cmd.AddWhereClause()
                cmd.AddSQLExpression(searchItem)

                Dim dt As DataTable
                Using daoCmd As DbCommand = cmd.BuildDbCommand(True)
                    dt = daoi.FillManager.FillDataTable(daoCmd, ctSchema.TableName, False, False)
                End Using
                ' With no reimbursable types of service, the global set stays empty before
                ' overrides.
                If Not ADOMod.IsDataTableWithRows(dt) Then Return


                Dim colIdxCT As Integer = dt.Columns(ctColCallType).Ordinal
                For Each rowCT As DataRow In dt.Rows
                    If rowCT.IsNull(colIdxCT) Then Continue For
                    Dim ctValue As String = CType(rowCT(colIdxCT), String)

                    LstMissionFunded.Add(ctValue)
                Next

            End Sub

            ''' <summary>Load the account override call types for the account record.</summary>
            Private Sub LoadAccountOverrideMissionFundedCallTypeList()
                Dim schBAC As New Common.Schema.BillingAccountCallTypeReimbursableAssoc
                Dim schCT As New Common.Schema.UCE_CallTypes
                Dim schTOS As New Common.Schema.TypeOfService

                Dim ctColCallType As String = schCT.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type)
                Dim tosColIsReimbursable As String = schTOS.Fn(Common.Schema.TypeOfService.Fields.Reimbursable)

                Dim daoi As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim cmd As ICommandBuilder = daoi.CreateCommandBuilder()
                cmd.AddSelectClause()
                cmd.AddRawSQLText(ctColCallType)
                cmd.AddCommaToSQLText()
                cmd.AddRawSQLText(tosColIsReimbursable)
                cmd.AddFromClause()

                cmd.AddInnerJoin(schBAC.TableName, schBAC.Fn(Common.Schema.BillingAccountCallTypeReimbursableAssoc.Fields.CallTypeGUID),
                                 schCT.TableName, schCT.Fn(Common.Schema.UCE_CallTypes.Fields.GUID),
                                 True, Nothing, False)
                cmd.AddInnerJoin(schBAC.TableName, schBAC.Fn(Common.Schema.BillingAccountCallTypeReimbursableAssoc.Fields.TypeOfServiceGUID),
                                 schTOS.TableName, schTOS.Fn(Common.Schema.TypeOfService.Fields.GUID),
                                 False, Nothing, False)

                cmd.AddWhereClause()
                ' Overrides are limited to this billing account. A row whose type of service is
                ' not reimbursable removes the call type, even one added by the global list.
                cmd.AddSQLExpression(schBAC.Fn(Common.Schema.BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID), "=", BillingAccountGuid, DbType.Guid)

                Dim dt As DataTable
                Using daoCmd As DbCommand = cmd.BuildDbCommand(True)
                    dt = daoi.FillManager.FillDataTable(daoCmd, schCT.TableName, False, False)
                End Using
                If ADOMod.IsDataTableWithRows(dt) Then
                    Dim colIdxCT As Integer = dt.Columns(ctColCallType).Ordinal
                    Dim colIdxCTAutoBill As Integer = dt.Columns(tosColIsReimbursable).Ordinal
                    For Each rowCT As DataRow In dt.Rows
                        If rowCT.IsNull(colIdxCT) Then Continue For
                        Dim ctValue As String = CType(rowCT(colIdxCT), String)
                        Dim isMissionFunded As Boolean

                        ' A null or unparseable reimbursable value counts as False and removes the
                        ' call type.
                        isMissionFunded = ConvHelper.TryBoolean(rowCT(colIdxCTAutoBill), False)

                        If isMissionFunded Then
                            LstMissionFunded.Add(ctValue)
                        Else
                            LstMissionFunded.Remove(ctValue)
                        End If
                    Next
                End If

            End Sub

        End Class


#End Region

    End Class


#End Region

End Class
