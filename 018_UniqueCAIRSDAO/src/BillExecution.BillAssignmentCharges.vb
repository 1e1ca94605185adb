' Bills the equipment and service charges of a bill assignment into a new bill history record,
' adding each amount to that record's totals and writing charge rows only when ForBalanceOnly is
' False. The first path loads the building name and items of a billed assignment. For each item it
' bills prorated recurring charges over the not-yet-billed ranges, with closed account dates
' removed, and then a one-time charge that is billed at most once. Both kinds of charge get their
' organization, site, reimbursable flag and type-of-service override from
' ExecuteBill_EquipmentAndServices_TransferChargeData. The second path opens a connection and
' bills one-time and recurring charges for an assignment, then recurses into child assignments
' that have no account rows of their own. Orphan refunds add negated copies of recurring charges
' that need a refund.
Option Strict Off
Option Explicit On

Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.BO
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Organization
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Site
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Table = Unique.DTO.Table
Imports DTOView = Unique.DTO.View


Partial Class BillExecution
    Inherits DAOBase
    Partial Private Class BillManager
        Inherits DAOBase
        Implements IDisposable

        ''' <summary>
        ''' Execute bill -- terminology bill assignment -- This procedure bills a "bill assignment", an assignment that gets billed as a batch.
        ''' For every item of the bill assignment the recurring and the one-time charges are billed.
        ''' </summary>
        ''' <param name="newBillRecord">The new bill record.</param>
        ''' <param name="billedAssnGuid">The billed assignment whose items are billed</param>
        ''' <param name="allRecurringRange">The account ranges used for the recurring charges</param>
        ''' <param name="allOneTimeRange">The account ranges used for the one-time charges</param>
        Private Sub ExecuteBill_EquipmentAndServices__BillAssignment_OneTimeAndRecurring(ByVal newBillRecord As BillHistoryRecord, ByVal billedAssnGuid As Guid, _
                                                                                         ByVal allRecurringRange As AccountManagementList, _
                                                                                         ByVal allOneTimeRange As AccountManagementList)
            ' The building name is loaded once for the whole bill assignment and stamped onto the
            ' charge record of every item below.
            Dim buildingName As String = m_executionCommands.CmdLoadBuildingByBilledAssnGuid.LoadBuildingName(billedAssnGuid)
            For Each item As BilledAssignmentItemForBilling In m_executionCommands.CmdLoadItems.Load(billedAssnGuid)
                ExecuteBill_EquipmentAndServices__BillAssignment_Recurring(newBillRecord, buildingName, item, allRecurringRange)
                ExecuteBill_EquipmentAndServices__BillAssignment_OneTime(newBillRecord, buildingName, item, allOneTimeRange)
            Next
        End Sub
        ''' <summary>
        ''' With no closed dates on the bill, the list comes back as is. Otherwise the closed date
        ''' ranges are converted into BilledAssignmentAccount ranges by RangeManager and subtracted
        ''' from the candidate ranges, so no recurring charge is computed over a period when the
        ''' account was closed.
        ''' </summary>
        Private Function ExcludeClosedAccountDatesFromNextBillRange(ByVal lstNextBillRange As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount), newBillRecord As BillHistoryRecord) As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            ' This early return skips building a RangeManager when there is nothing to subtract.
            If newBillRecord.LstClosedDates.Any = False Then Return lstNextBillRange

            Dim mgr As RangeManager(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount) = New RangeManager(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount)()
            Dim closedDatesAsBilledAssignmentAccountList = mgr.TranslateRangeList(newBillRecord.LstClosedDates)
            Dim result = mgr.RemoveRangeListFromMasterRangeList(lstNextBillRange, closedDatesAsBilledAssignmentAccountList)

            Return result
        End Function
        ''' <summary>
        ''' Recurring billing for one item: it checks two gates, reads the ranges already billed for
        ''' this item, account and fiscal year, asks the account helper for the next ranges up to
        ''' BillToDate, removes closed dates, and then writes one prorated charge per remaining
        ''' range.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices__BillAssignment_Recurring(ByVal newBillRecord As BillHistoryRecord, ByVal buildingName As String, ByVal item As BilledAssignmentItemForBilling, ByVal accountManagementHelper As AccountManagementList)
            If ResolveRecurringCostBilling(item) = False Then Return 'only use recurring charge when resolve billing returns true 
            ' If the account ranges are not active for the bill's fiscal year range, no recurring
            ' charge is produced for this item.
            If accountManagementHelper.IsRangeActiveForFiscalYear(newBillRecord.FiscalYearRange) = False Then Return
            ' The previous ranges let GetBillingRangesForRecurringCharge resume after what was
            ' already billed, so a range is not charged twice.
            Dim prevRanges As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount) = m_executionCommands.CmdLastRecurringDate.GetChargeBillingDateRangeList(item.Guid, newBillRecord.BillingAccountGUID, newBillRecord.FiscalYear)

            'Given the Current Range, Bill from the Last Billed Recurring Date to either the current range end date or today. (Bill To Date)
            Dim nextRanges As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount) = accountManagementHelper.GetBillingRangesForRecurringCharge(item, newBillRecord.FiscalYearRange, newBillRecord.BillToDate, prevRanges)

            ' This must run before the empty check below, because removing closed dates can leave
            ' no range at all.
            nextRanges = ExcludeClosedAccountDatesFromNextBillRange(nextRanges, newBillRecord)

            If ListHelper.IsEmpty(nextRanges) Then Return


            ' The True argument asks for recurring billing info. The one-time path passes False.
            Dim chargeInfo As EquipmentBillingInfo = m_executionCommands.CmdGetEquipmentBillingInfo.GetEquipmentBillingInfo(item.Guid, True)
            chargeInfo.BuildingName = buildingName

            ' A single record is filled once from chargeInfo. On each pass of the loop its dates,
            ' account data and charge are overwritten before it is totalled and inserted.
            Dim insertCharge As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentItemRecurring
            chargeInfo.TransferDataTo(insertCharge)

            Dim prorateCharge As New ProrateChargeManager

            For Each dtoRange As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount In nextRanges
                insertCharge.BillFromDate = dtoRange.BillingStartDate
                ' BillingEndDate is nullable, and .Value throws if a range has none, so every
                ' range returned here must carry an end date.
                insertCharge.BillToDate = dtoRange.BillingEndDate.Value

                'NOTE:  Account Already Assigned By ChargeInfo
                ExecuteBill_EquipmentAndServices_TransferChargeData(insertCharge, newBillRecord, item, dtoRange)
                ' ProrateChargeManager scales RecurringCost times Quantity to the span between the
                ' range's start and end dates.
                insertCharge.Charge = prorateCharge.ProrateRecurringCost(item.RecurringCost, item.Quantity, dtoRange.BillingStartDate, dtoRange.BillingEndDate.Value)
                ' An automatic-adjustment range reverses the charge, so a prorated 150.00 becomes
                ' -150.00 and lowers the totals instead of raising them.
                If insertCharge.IsAutomaticAdjustment = True Then
                    insertCharge.Charge = Decimal.Negate(insertCharge.Charge)
                End If


                ' IsChargeReimbursable was set by TransferChargeData. It is False when the account
                ' is not mission funded, unless a type-of-service override set it from that type's
                ' MissionFunded value.
                If insertCharge.IsChargeReimbursable = True Then
                    newBillRecord.AddMissionFundedRecurringCharge(insertCharge.Charge)
                Else
                    newBillRecord.AddNonMissionFundedRecurringCharge(insertCharge.Charge)
                End If

                ' In a balance-only run the totals on newBillRecord are still updated, but no
                ' charge row is written.
                If ForBalanceOnly = False Then
                    m_executionCommands.CmdInsertRecurringCharge.AddRecord(insertCharge)
                End If
            Next

        End Sub
        ''' <summary>
        ''' One-time billing for one item: after the policy and already-billed gates, it finds the
        ''' single account entry that covers the charge within the fiscal year up to BillToDate,
        ''' builds the record and adds cost times quantity to the totals.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices__BillAssignment_OneTime(ByVal newBillRecord As BillHistoryRecord, ByVal buildingName As String, ByVal item As BilledAssignmentItemForBilling, ByVal accountManagementHelper As AccountManagementList)
            If ResolveOneTimeCostBilling(item) = False Then Return
            ' HasBilled stops the same one-time charge from being billed again on a later bill.
            If m_executionCommands.CmdHasBilled.HasBilled(item.Guid) = True Then
                'A duplicate expected to occur if one-time charge assignment occurred before the end of the FY
                Return
            End If
            Dim accountMgtInfo As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount = accountManagementHelper.GetAccountManagementForOneTimeCharge(item, newBillRecord.FiscalYearRange, newBillRecord.BillToDate)
            ' Nothing means no account entry covers this charge in the window, so nothing is
            ' billed.
            If accountMgtInfo Is Nothing Then Return
            Dim chargeInfo As EquipmentBillingInfo = m_executionCommands.CmdGetEquipmentBillingInfo.GetEquipmentBillingInfo(item.Guid, False)
            chargeInfo.BuildingName = buildingName

            Dim insertCharge As New Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentItemOneTime
            chargeInfo.TransferDataTo(insertCharge)
            ExecuteBill_EquipmentAndServices_TransferChargeData(insertCharge, newBillRecord, item, accountMgtInfo)
            ' Math.Round on a Decimal rounds half to even by default, so 0.125 times 1 gives 0.12,
            ' while 0.135 gives 0.14.
            insertCharge.Charge = Math.Round(item.OneTimeCost * item.Quantity, 2)

            If insertCharge.IsChargeReimbursable = True Then
                newBillRecord.AddMissionFundedOneTimeCharge(insertCharge.Charge)
            Else
                newBillRecord.AddNonMissionFundedOneTimeCharge(insertCharge.Charge)
            End If

            If ForBalanceOnly = False Then
                m_executionCommands.CmdInsertOneTimeCharge.AddRecord(insertCharge)
            End If
        End Sub
        ''' <summary>
        ''' The order of steps matters. The organization's data is copied first, then a differing
        ''' site replaces the site data, then the reimbursable flag is cleared for accounts that are
        ''' not mission funded, and last a type-of-service override can set that flag again from the
        ''' override's MissionFunded value. Because of this order, an override wins over the account
        ''' rule.
        ''' </summary>
        Private Sub ExecuteBill_EquipmentAndServices_TransferChargeData(ByVal chargeRecord As IBilledHistoryEquipmentCharge, ByVal newBillRecord As BillHistoryRecord, ByVal item As BilledAssignmentItemForBilling, ByVal accountInfo As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            chargeRecord.BilledAssignmentItemGUID = item.Guid
            chargeRecord.BilledHistoryGUID = newBillRecord.Guid


            ' The organization record copies its fields onto the charge, and this can set the
            ' SiteGUID compared below.
            Dim dtoAccount As OrgRecord = m_executionCommands.CmdOrgLookup.LoadOrgRecord(accountInfo.OrganizationGUID)
            dtoAccount.TransferDataTo(chargeRecord)

            ' An empty site on the account entry keeps the site data that came from the
            ' organization. The site lookup runs only when the entry names a different site, which
            ' saves a query.
            If accountInfo.SiteGUID <> Guid.Empty Then
                If accountInfo.SiteGUID <> chargeRecord.SiteGUID Then
                    Dim dtoSite As SiteRecord = m_executionCommands.CmdSiteLookup.LoadSiteRecord(accountInfo.SiteGUID)
                    dtoSite.TransferDataTo(chargeRecord)
                End If

            End If

            If newBillRecord.IsAccountMissionFunded = False Then chargeRecord.IsChargeReimbursable = False

            Dim typeService As TypeOfServiceAllRecordLoader.TypeOfServiceDTO = m_executionCommands.CmdTypeOfService.GetNullDTO
            ' The override is keyed on the billing account and the item's billable cost type.
            ' Guid.Empty means there is no override, and the null type-of-service DTO is kept.
            Dim tosGuid As Guid = m_executionCommands.CmdAccountTypeOfServiceOverride.LoadTypeOfService(accountInfo.BillingAccountGUID, item.BillableCostTypeGuid)
            If tosGuid <> Guid.Empty Then
                'load overridden type of service
                typeService = m_executionCommands.CmdTypeOfService.GetTypeOfService(tosGuid)
                chargeRecord.IsChargeReimbursable = typeService.MissionFunded
                chargeRecord.TypeOfServiceGUID = typeService.GUID
                chargeRecord.TypeOfServiceID = typeService.ID
            End If

            ' A missing automatic-adjustment flag counts as False, so the recurring charge keeps
            ' its sign.
            chargeRecord.IsAutomaticAdjustment = accountInfo.IsAutomaticAdjustment.GetValueOrDefault(False)


        End Sub


        'IMPORTANT:  This Routine Should Never Go To A Parent
        Private Sub ExecuteBill_EquipmentAndServices__ApplyOrphanRefunds(ByVal newBillRecord As BillHistoryRecord)

            ' For each recurring charge that needs a refund on this billing account and fiscal
            ' year, this copies the item's first billed recurring row, negates the amounts read
            ' from the reader, and marks the copy as an automatic adjustment.
            Dim cmdList As GetOrphanedAccountRecurringChargesNeedingRefund = m_executionCommands.CmdGetOrphanedAccountRecurringChargesNeedingRefund
            Using reader As GetOrphanedAccountRecurringChargesNeedingRefund.ReadHelper = cmdList.ExecuteReader(newBillRecord.BillingAccountGUID, newBillRecord.FiscalYear)
                ' Returning here, before the Using for the inserter, means no insert command is
                ' created when there is nothing to refund.
                If (reader.HasRows = False) Then Return
                Using inserter = New DAODataCommand.StandardInsert(Of Table.EquipmentServiceBilledRecurring.DTOBasic)
                    While reader.Read

                        'DTO Table Loader Creation
                        Dim billedAssnItemGUID = reader.CurrentBilledAssignmentItemGUIDValue
                        ' The loader command is created lazily and cached on m_executionCommands,
                        ' so later rows and later calls reuse the same instance.
                        If m_executionCommands.CmdGetFirstBilledRecurringChargeByItemAccountAndFY Is Nothing Then
                            m_executionCommands.CmdGetFirstBilledRecurringChargeByItemAccountAndFY = New GetFirstBilledRecurringChargeByItemAccountAndFY
                        End If
                        Dim loader As GetFirstBilledRecurringChargeByItemAccountAndFY = m_executionCommands.CmdGetFirstBilledRecurringChargeByItemAccountAndFY
                        ' ForceLoadFirst supplies the template row. Every column not overwritten
                        ' below keeps the value from the first billed charge.
                        Dim recurringChargeAdjustment As Table.EquipmentServiceBilledRecurring.DTOBasic = loader.ForceLoadFirst(billedAssnItemGUID, newBillRecord.BillingAccountGUID, newBillRecord.FiscalYear)

                        'DTO Customization
                        recurringChargeAdjustment.GUID = Guid.NewGuid
                        recurringChargeAdjustment.BilledHistoryGUID = newBillRecord.Guid
                        ' Both totals are negated, so reader totals of 200.00 and 50.00 become
                        ' -200.00 and -50.00, and both negated amounts are added to the bill's
                        ' recurring totals.
                        recurringChargeAdjustment.RecurringCharge = Decimal.Negate(reader.CurrentTotalReimbursableChargeValue)
                        recurringChargeAdjustment.MissionFundedRecurringCharge = Decimal.Negate(reader.CurrentTotalMissionFundedCharge)
                        recurringChargeAdjustment.IsAutomaticAdjustment = True
                        newBillRecord.AddMissionFundedRecurringCharge(recurringChargeAdjustment.MissionFundedRecurringCharge)
                        newBillRecord.AddNonMissionFundedRecurringCharge(recurringChargeAdjustment.RecurringCharge)

                        'DAO Insert
                        If ForBalanceOnly = False Then
                            ' Rows are written only in a full run. A balance-only run keeps just
                            ' the total changes above.
                            inserter.Insert(recurringChargeAdjustment)
                        End If
                    End While
                End Using
            End Using
        End Sub
        ''' <summary>
        ''' Nothing happens for an empty assignment GUID. Otherwise a general DAO manager opens a
        ''' connection that is used for this assignment and all of its children, and it is disposed
        ''' when the Using block ends.
        ''' </summary>
        Private Sub ExecuteBill_BillAssignment(ByVal newBillRecord As BillHistoryRecord, ByVal billAssignmentGuid As Guid, ByVal orgGuid As Guid, ByVal siteGuid As Guid)
            If billAssignmentGuid <> Guid.Empty Then
                'Create connections
                Dim daoGen As IDAOManager = DAOFactory.CreateGeneralDAOManager()
                Using cnxBillItem As IConnectionManager = daoGen.CreateConnectionManager

                    ' Passing Nothing as the account reader includes both charge kinds and widens
                    ' the one-time search to start at the fixed early date in
                    ' LoadOneTimeChargesNotBilled.
                    ExecuteBill_BillAssignment_Execute(newBillRecord, Nothing, cnxBillItem, billAssignmentGuid, orgGuid, siteGuid, m_executionCommands.CmdGetEquipmentBillingInfo)
                End Using
            End If
        End Sub
        ''' <summary>
        ''' The assigned item's row is read from the view by GUID. The charge's own type GUID is
        ''' preferred, and the assignment's type of service is used only when that is empty.
        ''' IsMissionFunded then reads the flag for the chosen GUID. A missing row gives False.
        ''' </summary>
        Private Function IsBillAssignmentItemMissionFunded(BilledAssignmentItemGuid As Guid) As Boolean
            Dim chargeGuid, assignmentGuid As Guid

            'Temporary solution to check if it is an assignment is mission funded or charge is under mission funded orgs.

            ' Note: This procedure is called on a loop for every single assignment, so its speed matters for the whole bill.

            Dim equipmentService As New EquipmentServiceItemAssignedList
            Dim tosSchema As New Common.Schema.TypeOfService
            Dim projectedFields = ""
            Dim searchForTOS = New Utilities.Search.Item(equipmentService.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.GUID, False), "=", BilledAssignmentItemGuid, DbType.Guid)

            ' Elapsed time is logged at diagnostic level because this query runs once per one-time
            ' item.
            Dim chkduration As Stopwatch = Stopwatch.StartNew
            Dim assignment = MyBase.DoSelectWithoutDisplay(equipmentService.ViewName, searchForTOS, True, Nothing, 0, projectedFields, Nothing, False)
            chkduration.Stop()
            LogUpdateMessage($"Checking if assignment is mission funded ended in {chkduration.Elapsed.TotalMinutes} minutes.", Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

            If assignment.Rows.Count = 0 Then
                Return False
            End If

            ' Get TOS GUID from charge
            chargeGuid = GuidHelper.ObjectToGuid(assignment.Rows(0)(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString))
            ' Get TOS GUID from assignment
            assignmentGuid = GuidHelper.ObjectToGuid(assignment.Rows(0)(EquipmentServiceItemAssignedList.AdditionalFields.TypeOfServiceGUID.ToString))


            ' If TOS in charge is empty, then use the assignment one.
            Return If(chargeGuid = Guid.Empty, IsMissionFunded(assignmentGuid), IsMissionFunded(chargeGuid))
        End Function

        ''' <summary>
        ''' An empty GUID or an unknown type of service gives False. Otherwise the Mission_Funded
        ''' column of the first matching row is returned, converted from Object to Boolean
        ''' implicitly under Option Strict Off.
        ''' </summary>
        Private Function IsMissionFunded(typeServiceGUID As Guid) As Boolean
            If typeServiceGUID = Guid.Empty Then Return False

            Dim tosSchema = New Common.Schema.TypeOfService()

            Dim schemaReturnValue = tosSchema.Fn(Common.Schema.TypeOfService.Fields.Mission_Funded, False)
            Dim searchForTOS = New Utilities.Search.Item(tosSchema.Fn(Common.Schema.TypeOfService.Fields.GUID, False), "=", typeServiceGUID, DbType.Guid)


            Dim dtTOSAssign = MyBase.DoSelectWithoutDisplay(tosSchema.TableName, searchForTOS, True, Nothing, 0, "*", Nothing, False)

            If dtTOSAssign.Rows.Count = 0 Then Return False

            Return dtTOSAssign.Rows(0).Item(schemaReturnValue)
        End Function
        ''' <summary>
        ''' One-time charges are billed first and recurring charges second, each only when the
        ''' account reader includes them, and a Nothing reader includes both. Child assignments are
        ''' then billed the same way on the same connection.
        ''' </summary>
        Private Sub ExecuteBill_BillAssignment_Execute(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader, ByVal cnxBillItem As IConnectionManager, ByVal billAssnGuid As Guid, ByVal orgGuid As Guid, ByVal siteGuid As Guid, ByVal cmdGetNameAndNotes As GetEquipmentBillingInfoFromAssignedItemGUID)
            If accountReader Is Nothing OrElse accountReader.IncludeOneTimeCharges Then
                ExecuteBill__OneTimeCharges(newBillRecord, accountReader, cnxBillItem, billAssnGuid, orgGuid, siteGuid)
            End If
            If accountReader Is Nothing OrElse accountReader.IncludeRecurringCharges Then
                ExecuteBill__RecurringCharges(newBillRecord, accountReader, cnxBillItem, billAssnGuid, orgGuid, siteGuid)
            End If

            Dim childAssignmentDuration As Stopwatch = Stopwatch.StartNew
            ' Children are visited whatever the reader's flags are, and each child applies the
            ' same flags to its own charges.
            ExecuteBill_BillAssignment_BillChildAssignments(newBillRecord, accountReader, cnxBillItem, billAssnGuid, orgGuid, siteGuid)

            childAssignmentDuration.Stop()
            LogUpdateMessage($"Billed child assignment in {childAssignmentDuration.Elapsed.TotalMinutes} minutes.", Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

        End Sub
        ''' <summary>
        ''' A query is built for the child assignments of billAssnGuid that have no
        ''' BilledAssignmentAccounts rows of their own, and each one is billed recursively. Children
        ''' with account rows are skipped here.
        ''' </summary>
        Private Sub ExecuteBill_BillAssignment_BillChildAssignments(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader, ByVal cnxBillItem As IConnectionManager, ByVal billAssnGuid As Guid, ByVal orgGuid As Guid, ByVal siteGuid As Guid)
            Dim billedAssignmentSchema As New Common.Schema.BilledAssignment
            Dim BAAccounts As New BilledAssignmentAccounts
            Dim newCmd As ICommandBuilder = cnxBillItem.DAO.CreateCommandBuilder
            newCmd.AddSelectClause()
            newCmd.AddRawSQLText(billedAssignmentSchema.Fn(Common.Schema.BilledAssignment.Fields.GUID, True))
            newCmd.AddFromClause()
            ' The left outer join keeps children that have no account rows. COUNT on the account
            ' GUID counts only matched rows, so exactly those children reach zero in the HAVING
            ' clause.
            newCmd.AddRawSQLText(ADOMod.SQLLeftOuterJoin(billedAssignmentSchema.TableName, billedAssignmentSchema.Fn(Common.Schema.BilledAssignment.Fields.GUID, False), BAAccounts.TableName, BAAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), True))
            newCmd.AddWhereClause()
            newCmd.AddSQLExpression(billedAssignmentSchema.Fn(Common.Schema.BilledAssignment.Fields.ParentGUID, False), "=", billAssnGuid, DbType.Guid)

            newCmd.AddGroupByClause()
            newCmd.AddRawSQLText(billedAssignmentSchema.Fn(Common.Schema.BilledAssignment.Fields.GUID, True))

            newCmd.AddHavingClause()
            newCmd.AddRawSQLText("(COUNT(")
            newCmd.AddRawSQLText(BAAccounts.Fn(BilledAssignmentAccounts.Fields.GUID, True))
            newCmd.AddRawSQLText(") = ")
            ' The zero is bound as a parameter, which keeps the HAVING clause as COUNT(...) =
            ' @CountIsZero.
            newCmd.AddSQLParameter("CountIsZero", 0, DbType.Int32)
            newCmd.AddRawSQLText(")")
            Dim cmd As System.Data.Common.DbCommand = newCmd.BuildDbCommand
            Dim dt As DataTable = m_daoHelper.FillDataTable(cmd, billedAssignmentSchema.TableName, False, False)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return

            'Get Column Number for LH Guid = "GUID"
            Dim colGUID As Integer = dt.Columns(billedAssignmentSchema.Fn(Common.Schema.BilledAssignment.Fields.GUID, False)).Ordinal
            Dim billAssnItemGuid As Guid

            Try
                ' The billing info command is bound to this connection only for the loop. The
                ' Finally block clears it even when a child's billing throws.
                Me.m_executionCommands.CmdGetEquipmentBillingInfo.ConnectionManager = cnxBillItem

                For Each row As DataRow In dt.Rows
                    ' Under Option Strict Off the Object cell is converted to Guid implicitly.
                    billAssnItemGuid = row(colGUID)
                    ' Handle the getting of EquipType and EquipText here.
                    ' We need to recursively call rather than relying on the negative Parent vs ChildGUID thing.
                    ExecuteBill_BillAssignment_Execute(newBillRecord, accountReader, cnxBillItem, billAssnItemGuid, orgGuid, siteGuid, Me.m_executionCommands.CmdGetEquipmentBillingInfo)
                Next
            Finally
                Me.m_executionCommands.CmdGetEquipmentBillingInfo.ConnectionManager = Nothing
            End Try

        End Sub

        Private Sub ExecuteBill__OneTimeCharges(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader, ByVal cnxBillItem As IConnectionManager, ByVal billAssnGuid As Guid, ByVal orgGuid As Guid, ByVal siteGuid As Guid)
            Dim lstOneTime As IEnumerable(Of DTOView.EquipmentServiceItemAssignedList.DTOBasic) = LoadOneTimeChargesNotBilled(newBillRecord, accountReader, billAssnGuid)
            ExecuteBill__OneTimeCharges_BillItems(newBillRecord, newBillRecord.BillingAccountGUID, cnxBillItem, billAssnGuid, lstOneTime, orgGuid, siteGuid)
        End Sub

        ''' <summary>
        ''' This builds the date window for unbilled one-time charges. The end is BillToDate, or the
        ''' reader's billing end date when that is earlier. The start is the reader's billing start
        ''' date, or a fixed early date when there is no reader, which in practice covers all
        ''' unbilled charges.
        ''' </summary>
        Private Function LoadOneTimeChargesNotBilled(ByVal newBillRecord As BillHistoryRecord, ByVal accountReader As BillAccountReader, ByVal billAssnGuid As Guid) As IEnumerable(Of DTOView.EquipmentServiceItemAssignedList.DTOBasic)


            'If no account reader loads all one time charges not billed
            Dim accountStartDate As Date
            Dim accountEndDate As Date = newBillRecord.BillToDate
            If accountReader Is Nothing Then
                'set the start date as an arbitrary ancient date
                accountStartDate = #1/1/2000#
            Else
                accountStartDate = accountReader.Billing_Start_Date
                'Get Billing End Date as soonest of either billing to date or acc end date, if not null
                If accountReader.Billing_End_Date.HasValue AndAlso accountReader.Billing_End_Date.Value < accountEndDate Then
                    accountEndDate = accountReader.Billing_End_Date.Value
                End If
            End If


            LogUpdateMessage($"Looking for one time charges not billed.  BilledAssnGUID = {billAssnGuid.ToString()}", Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
            Dim chkduration As Stopwatch = Stopwatch.StartNew

            ' The charges are loaded for this billed assignment only. Child assignments are
            ' handled by the recursion in ExecuteBill_BillAssignment_Execute.
            Dim result As IEnumerable(Of DTOView.EquipmentServiceItemAssignedList.DTOBasic) = m_executionCommands.CmdOneTimeChargesNotBilled.LoadAll(billAssnGuid, accountStartDate, accountEndDate)
            chkduration.Stop()
            LogUpdateMessage($"Looking for one time charges not billed finished in {chkduration.Elapsed.TotalMinutes} minutes.", Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

            Return result

        End Function
        ''' <summary>
        ''' For each unbilled one-time item, this applies the billing policy gate, computes cost
        ''' times quantity rounded to cents, decides whether the item is mission funded, applies any
        ''' account type-of-service override, and hands the result to
        ''' ExecuteBill__OneTimeCharges_BillSingleItem. Each item's time is logged.
        ''' </summary>
        Private Sub ExecuteBill__OneTimeCharges_BillItems(ByVal newBillRecord As BillHistoryRecord, ByVal accountGuid As Guid, ByVal cnxBillItem As IConnectionManager, ByVal billAssnGuid As Guid, ByVal lstOneTime As IEnumerable(Of DTOView.EquipmentServiceItemAssignedList.DTOBasic), ByVal orgGuid As Guid, ByVal siteGuid As Guid)

            If lstOneTime.Any = False Then Return

            LogUpdateMessage("Billing one time charges.", Table.ServiceManagerLogging.NotificationLevel.Standard)
            Dim chkduration As Stopwatch = Stopwatch.StartNew

            For Each objItem As DTOView.EquipmentServiceItemAssignedList.DTOBasic In lstOneTime
                Dim itemDuration As Stopwatch = Stopwatch.StartNew

                ' ResolveOneTimeCostBilling can set OneTimeCost to zero, so it must run before the
                ' cost is read below.
                If ResolveOneTimeCostBilling(objItem) = False Then Continue For


                ' A missing cost counts as zero and a missing quantity as one. For example, a cost
                ' of 19.995 with no quantity rounds half to even to 20.00.
                Dim OneTimeCharge As Decimal = objItem.OneTimeCost.GetValueOrDefault(Decimal.Zero)
                Dim quantity As Decimal = objItem.Quantity.GetValueOrDefault(Decimal.One)
                OneTimeCharge = Math.Round(OneTimeCharge * quantity, 2)


                ' The per-item lookup runs only for mission-funded accounts. An item on any other
                ' account starts as not mission funded.
                Dim itemIsMissionFunded As Boolean = False
                If newBillRecord.IsAccountMissionFunded Then
                    If IsBillAssignmentItemMissionFunded(objItem.GUID) Then
                        itemIsMissionFunded = True
                    End If
                End If

                ' Rule for Type of service: if the account has an override, then use the ACCOUNT TOS
                Dim defaultTypeOfService As TypeOfServiceAllRecordLoader.TypeOfServiceDTO = m_executionCommands.CmdTypeOfService.GetNullDTO

                Dim tosGuid As Guid = m_executionCommands.CmdAccountTypeOfServiceOverride.LoadTypeOfService(accountGuid, objItem.EquipmentServiceTypeGUID)
                ' An override replaces the mission-funded decision outright, even on an account
                ' that is not mission funded.
                If tosGuid <> Guid.Empty Then
                    'load overridden type of service
                    defaultTypeOfService = m_executionCommands.CmdTypeOfService.GetTypeOfService(tosGuid)
                    itemIsMissionFunded = defaultTypeOfService.MissionFunded
                End If

                ExecuteBill__OneTimeCharges_BillSingleItem(newBillRecord, accountGuid, objItem.GUID, OneTimeCharge, cnxBillItem, orgGuid, siteGuid, itemIsMissionFunded, defaultTypeOfService)

                itemDuration.Stop()
                LogUpdateMessage($"Billing one time charges - finished record - took {itemDuration.Elapsed.TotalMinutes} minutes.", Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
            Next
            chkduration.Stop()
            LogUpdateMessage($"Billing one time charges finished in {chkduration.Elapsed.TotalMinutes} minutes.", Table.ServiceManagerLogging.NotificationLevel.Standard)

        End Sub
        ''' <summary>
        ''' A missing or zero cost is billed only when the zero-cost policy says
        ''' Bill_as_One_Time_Charge. After that, the imported-charge policy can exclude the item or
        ''' force its cost to zero. Every other policy value lets the item be billed.
        ''' </summary>
        Private Function ResolveOneTimeCostBilling(dtoCharge As DTOView.EquipmentServiceItemAssignedList.DTOBasic) As Boolean

            'Behaviors are used for extensibility purposes (works with billing policy)
            If dtoCharge.OneTimeCost.GetValueOrDefault(Decimal.Zero) = 0 Then
                Dim policy = ResolveZeroCostBillingPolicy(dtoCharge)
                If policy <> DTO.Table.EquipmentServiceType.ZeroCostBillingPolicy.Bill_as_One_Time_Charge Then Return False
            End If

            Select Case ResolveChargeSourceBillingPolicy(dtoCharge)
                Case Unique.CAIRS.Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.AutomaticReceiptAllowSysReconExclude
                    'Do not allow source billing through a simple recon
                    Return False
                ' The zero is written onto the caller's DTO, so the amount computed after this
                ' call is 0.00 and the item is still billed once.
                Case Unique.CAIRS.Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.AutomaticReceiptAllowSysReconIncludeAsZeroCost
                    'Bill once at zero cost.
                    dtoCharge.OneTimeCost = 0
            End Select
            Return True
        End Function


    End Class

End Class
