' Decides whether an assigned item is billed as a one-time or a recurring charge, writes one-time
' billing rows with copied item, organization and site details, and gathers the recurring history
' rows still to be billed. The Resolve functions check zero-cost and charge-source policies, and
' may set the cost on the passed DTO to zero before the caller bills it.
' ExecuteBill__OneTimeCharges_BillSingleItem inserts one row through
' ExecuteBill__BillSingleItem_AddHistoricalFields, unless ForBalanceOnly is set, and in every case
' adds the cost to the BillHistoryRecord totals. For recurring charges,
' ExecuteBill__RecurringCharges loads rows through one of two commands, removes repeated GUIDs
' with FilterDuplicateHistory and passes the rest to ExecuteBill__RecurringCharges_BillItems.
Partial Class BillExecution
    Inherits DAOBase

#Region "BillManager"
    Partial Private Class BillManager
        Inherits DAOBase
        Implements IDisposable

#Region "Bill Execution: One-Time Charges"
        ''' <summary>
        ''' Returns whether the item should be billed as a one-time charge. A zero one-time cost is
        ''' billed only when the recurring cost is also zero and the zero-cost policy is
        ''' Bill_as_One_Time_Charge. Example: OneTimeCost 0 and RecurringCost 10 returns False,
        ''' because the item has a recurring cost and no one-time one. Any non-zero one-time cost
        ''' goes on to the charge-source check.
        ''' </summary>
        Private Function ResolveOneTimeCostBilling(dtoCharge As Common.Helpers.DAOCore.Billing.BilledAssignmentItemForBilling) As Boolean
            If dtoCharge.OneTimeCost = 0 Then
                If dtoCharge.RecurringCost <> 0 Then Return False
                If dtoCharge.ZeroCostBillingPolicy <> Common.Schema.EquipmentServiceType.ZeroCostBillingPolicy.Bill_as_One_Time_Charge Then Return False
            End If

            ' NoChargeIfVendorImported drops the charge. ZeroChargeIfVendorImported still bills it
            ' but sets OneTimeCost to 0 on the caller's DTO, so the caller bills a zero amount.
            ' Any other policy value keeps the cost unchanged.
            Select Case ResolveChargeSourceBillingPolicy(dtoCharge)
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.NoChargeIfVendorImported
                    Return False
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.ZeroChargeIfVendorImported
                    dtoCharge.OneTimeCost = 0
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Picks the charge-source policy for an item on the assigned list. When the item came from
        ''' a vendor import file, the item's vendor policy is used first and then the default vendor
        ''' policy. Otherwise the system policy is used first and then the default system policy. If
        ''' none has a value, Return Nothing gives the enum's default zero value.
        ''' </summary>
        Private Function ResolveChargeSourceBillingPolicy(dtoCharge As Unique.DTO.View.EquipmentServiceItemAssignedList.DTOBasic) As Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy
            If dtoCharge.VendorMediaImportPrjFileGUID.HasValue Then
                If dtoCharge.VendorImportChargeBillingPolicy.HasValue Then Return dtoCharge.VendorImportChargeBillingPolicy.Value
                If dtoCharge.DefaultVendorImportChargeBillingPolicy.HasValue Then Return dtoCharge.DefaultVendorImportChargeBillingPolicy.Value
            Else
                If dtoCharge.SystemChargeBillingPolicy.HasValue Then Return dtoCharge.SystemChargeBillingPolicy.Value
                If dtoCharge.DefaultSystemChargeBillingPolicy.HasValue Then Return dtoCharge.DefaultSystemChargeBillingPolicy.Value
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Overload for the billing DTO, whose fields are not nullable and have no default
        ''' fallback. A non-empty import file GUID marks a vendor-imported item and selects
        ''' ImportedChargeBillingPolicy. Otherwise SystemChargeBillingPolicy is used.
        ''' </summary>
        Private Function ResolveChargeSourceBillingPolicy(dtoCharge As Common.Helpers.DAOCore.Billing.BilledAssignmentItemForBilling) As Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy
            If dtoCharge.VendorMediaImportPrjFileGUID <> Guid.Empty Then
                Return dtoCharge.ImportedChargeBillingPolicy
            Else
                Return dtoCharge.SystemChargeBillingPolicy
            End If
        End Function

        ''' <summary>
        ''' Same order of choice as the assigned-list overload, applied to recurring history rows.
        ''' Explicit vendor or system policy comes first, then its default, then the enum's zero
        ''' value.
        ''' </summary>
        Private Function ResolveChargeSourceBillingPolicy(dtoCharge As Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic) As Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy
            If dtoCharge.VendorMediaImportPrjFileGUID.HasValue Then
                If dtoCharge.VendorImportChargeBillingPolicy.HasValue Then Return dtoCharge.VendorImportChargeBillingPolicy.Value
                If dtoCharge.DefaultVendorImportChargeBillingPolicy.HasValue Then Return dtoCharge.DefaultVendorImportChargeBillingPolicy.Value
            Else
                If dtoCharge.SystemChargeBillingPolicy.HasValue Then Return dtoCharge.SystemChargeBillingPolicy.Value
                If dtoCharge.DefaultSystemChargeBillingPolicy.HasValue Then Return dtoCharge.DefaultSystemChargeBillingPolicy.Value
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Uses the item's own zero-cost policy first, then the default policy. When neither is
        ''' set, it returns the enum's zero value, which matches neither billing member unless one
        ''' of them is zero.
        ''' </summary>
        Private Function ResolveZeroCostBillingPolicy(dtoCharge As Unique.DTO.View.EquipmentServiceItemAssignedList.DTOBasic) As Common.Schema.EquipmentServiceType.ZeroCostBillingPolicy
            If dtoCharge.ZeroCostBillingPolicy.HasValue Then Return dtoCharge.ZeroCostBillingPolicy.Value
            If dtoCharge.DefaultZeroCostBillingPolicy.HasValue Then Return dtoCharge.DefaultZeroCostBillingPolicy.Value
            Return Nothing
        End Function

        ''' <summary>
        ''' Same fallback as the assigned-list overload. ResolveRecurringCostBilling uses it when a
        ''' history row has no recurring cost.
        ''' </summary>
        Private Function ResolveZeroCostBillingPolicy(dtoCharge As Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic) As Common.Schema.EquipmentServiceType.ZeroCostBillingPolicy
            If dtoCharge.ZeroCostBillingPolicy.HasValue Then Return dtoCharge.ZeroCostBillingPolicy.Value
            If dtoCharge.DefaultZeroCostBillingPolicy.HasValue Then Return dtoCharge.DefaultZeroCostBillingPolicy.Value
            Return Nothing
        End Function

        ''' <summary>
        ''' Bills one one-time charge. It inserts an EquipmentServiceBilledOneTime row linked to the
        ''' item and to the new bill, then adds the cost to the bill record's mission-funded or
        ''' non-mission-funded total. The cost arrives already decided by the caller, for example
        ''' after ResolveOneTimeCostBilling has set it to zero.
        ''' </summary>
        Private Sub ExecuteBill__OneTimeCharges_BillSingleItem(newBillRecord As BillHistoryRecord,
                                                               accountGuid As Guid,
                                                               itemGuid As Guid,
                                                               oneTimeCost As Decimal,
                                                               cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager,
                                                               orgGuid As Guid,
                                                               siteGuid As Guid,
                                                               isReimbursable As Boolean,
                                                               typeOfServiceOverride As Common.Helpers.DAOCore.Billing.TypeOfServiceAllRecordLoader.TypeOfServiceDTO)
            ' In a balance-only run no row is written. The totals below are still updated, so the
            ' bill's amounts match a full run.
            If Not ForBalanceOnly Then
                Dim schBillHistoryCharge = New Common.Schema.EquipmentServiceBilledOneTime
                Dim insert = cnx.CreateInsertCommandBuilder(schBillHistoryCharge.TableName)

                ' Each billed row gets a fresh GUID, so billing the same item on different bills
                ' gives separate rows.
                insert.AddField(schBillHistoryCharge.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.GUID),
                                Guid.NewGuid, DbType.Guid)

                insert.AddField(schBillHistoryCharge.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID),
                                itemGuid, DbType.Guid)

                insert.AddField(schBillHistoryCharge.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID),
                                newBillRecord.Guid, DbType.Guid)

                ' A reimbursable charge puts its whole cost in the Mission_Funded_One_Time_Charge column
                ' and 0 in One_Time_Charge; otherwise it is the reverse. Example: a cost of 25 stores
                ' One_Time_Charge 0 and Mission_Funded_One_Time_Charge 25 when reimbursable, or
                ' One_Time_Charge 25 and Mission_Funded_One_Time_Charge 0 when not.
                insert.AddField(schBillHistoryCharge.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.One_Time_Charge),
                                If(isReimbursable, 0, oneTimeCost), DbType.Decimal)

                insert.AddField(schBillHistoryCharge.Fn(Common.Schema.EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge),
                                If(isReimbursable, oneTimeCost, 0), DbType.Decimal)

                'adds the historical charge fields
                ExecuteBill__BillSingleItem_AddHistoricalFields(insert, schBillHistoryCharge, itemGuid, orgGuid, siteGuid, isReimbursable, typeOfServiceOverride)

                ' The Using block disposes the command once the insert has run.
                Using prm = insert.BuildDbCommand(True)
                    cnx.DAO.ExecutionManager.ExecuteNonQuery(prm)
                End Using
            End If

            ' The totals are split on the same flag as the two columns above. A reimbursable cost
            ' of 25 adds 25 to the mission-funded total and nothing to the other total.
            If isReimbursable Then
                newBillRecord.AddMissionFundedOneTimeCharge(oneTimeCost)
            Else
                newBillRecord.AddNonMissionFundedOneTimeCharge(oneTimeCost)
            End If
        End Sub

        ''' <summary>
        ''' Copies descriptive details of the item into the row being built, so the billed record
        ''' carries them with it. The billing info is loaded with schType.IsRecurringCostType, and
        ''' the schema is passed as IBilledAssignmentItemEquipmentBase, so one-time and recurring
        ''' tables can share this routine. Most optional values are added only when non-empty or
        ''' present. Equipment name, the reimbursable flag and unit cost are always added.
        ''' </summary>
        Private Sub ExecuteBill__BillSingleItem_AddHistoricalFields(sqlBuilder As Unique.CoreBase.Root.DAOCore.IInsertCommandBuilder,
                                                                    schType As Common.Schema.IBilledAssignmentItemEquipmentBase,
                                                                    itemGuid As Guid,
                                                                    orgGuid As Guid,
                                                                    siteGuid As Guid,
                                                                    isReimbursable As Boolean,
                                                                    typeOfServiceOverride As Common.Helpers.DAOCore.Billing.TypeOfServiceAllRecordLoader.TypeOfServiceDTO)

            Dim dtoItemBillingInfo = m_executionCommands.CmdGetEquipmentBillingInfo.GetEquipmentBillingInfo(itemGuid,
                                                                                                  schType.IsRecurringCostType)


            ' Organization fields are written only when an organization was passed. The
            ' organization record is then looked up, and its path, name and abbreviation are each
            ' added only if non-empty.
            If orgGuid <> Guid.Empty Then
                sqlBuilder.AddField(schType.FnOrgGUID, orgGuid, DbType.Guid)

                Dim dtoOrg = m_executionCommands.CmdOrgLookup.LoadOrgRecord(orgGuid)

                If dtoOrg.Path <> String.Empty Then sqlBuilder.AddField(schType.FnOrganizationPath(), dtoOrg.Path, DbType.String)
                If dtoOrg.Name <> String.Empty Then sqlBuilder.AddField(schType.FnOrganizationName(), dtoOrg.Name, DbType.String)
                If dtoOrg.Abbreviation <> String.Empty Then sqlBuilder.AddField(schType.FnOrgAbbreviation(), dtoOrg.Abbreviation, DbType.String)
            End If

            ' A site passed by the caller takes priority over the item's own site. With no site
            ' passed, the item's site is used. If both are empty, no site fields are written.
            If siteGuid = Guid.Empty Then siteGuid = dtoItemBillingInfo.SiteGUID

            If siteGuid <> Guid.Empty Then
                sqlBuilder.AddField(schType.FnSiteGUID(), siteGuid, DbType.Guid)

                ' Site name and code are looked up again only when the chosen site differs from
                ' the item's site or the item info has no site name. Example: if the passed site
                ' equals the item's site and SiteName is filled, no lookup runs. The lookup
                ' overwrites SiteName and SiteCode on the loaded billing info.
                If siteGuid <> dtoItemBillingInfo.SiteGUID OrElse dtoItemBillingInfo.SiteName = String.Empty Then
                    Dim dtoSite = m_executionCommands.CmdSiteLookup.LoadSiteRecord(siteGuid)
                    dtoItemBillingInfo.SiteName = dtoSite.Name
                    dtoItemBillingInfo.SiteCode = dtoSite.Code
                End If

                If dtoItemBillingInfo.SiteName <> String.Empty Then sqlBuilder.AddField(schType.FnSiteName(), dtoItemBillingInfo.SiteName, DbType.String)
                If dtoItemBillingInfo.SiteCode <> String.Empty Then sqlBuilder.AddField(schType.FnSiteCode(), dtoItemBillingInfo.SiteCode, DbType.String)
            End If

            sqlBuilder.AddField(schType.FnEquipmentName(), dtoItemBillingInfo.Name, DbType.String)
            If dtoItemBillingInfo.Notes <> String.Empty Then sqlBuilder.AddField(schType.FnEquipmentDescription(), dtoItemBillingInfo.Notes, DbType.String)
            If dtoItemBillingInfo.EquipmentServiceType <> String.Empty Then sqlBuilder.AddField(schType.FnEquipmentServiceType(), dtoItemBillingInfo.EquipmentServiceType, DbType.String)
            If dtoItemBillingInfo.IsServiceType.HasValue Then sqlBuilder.AddField(schType.FnIsServiceType(), dtoItemBillingInfo.IsServiceType, DbType.Boolean)
            If dtoItemBillingInfo.InstallDate.HasValue Then sqlBuilder.AddField(schType.FnInstallDate(), dtoItemBillingInfo.InstallDate, DbType.Date)
            If dtoItemBillingInfo.SerialNumber <> String.Empty Then sqlBuilder.AddField(schType.FnSerialNumber(), dtoItemBillingInfo.SerialNumber, DbType.String)
            If dtoItemBillingInfo.Quantity.HasValue Then sqlBuilder.AddField(schType.FnQuantity(), dtoItemBillingInfo.Quantity, DbType.Decimal)
            If dtoItemBillingInfo.OrderOrTicketNumber <> String.Empty Then sqlBuilder.AddField(schType.FnOrderTroubleNumber(), dtoItemBillingInfo.OrderOrTicketNumber, DbType.String)
            If dtoItemBillingInfo.AlternateOrderNumber <> String.Empty Then sqlBuilder.AddField(schType.FnAlternateOrderNumber(), dtoItemBillingInfo.AlternateOrderNumber, DbType.String)
            If dtoItemBillingInfo.BuildingName <> String.Empty Then sqlBuilder.AddField(schType.FnBuildingName(), dtoItemBillingInfo.BuildingName, DbType.String)
            If dtoItemBillingInfo.NameOrNumber <> String.Empty Then sqlBuilder.AddField(schType.FnItemNameNumber(), dtoItemBillingInfo.NameOrNumber, DbType.String)
            ' The assignment type is stored as a byte. CByte throws an OverflowException for
            ' values outside 0 to 255.
            If dtoItemBillingInfo.AssignmentType.HasValue Then sqlBuilder.AddField(schType.FnItemType(), CByte(dtoItemBillingInfo.AssignmentType.Value), DbType.Byte)

            ' With an override, both its GUID and ID are always written, even if empty. Without
            ' one, the item's own type of service is written, each part only when non-empty.
            If typeOfServiceOverride Is Nothing Then
                If dtoItemBillingInfo.TypeOfServiceGuid <> Guid.Empty Then sqlBuilder.AddField(schType.FnTypeOfServiceGUID(), dtoItemBillingInfo.TypeOfServiceGuid, DbType.Guid)
                If dtoItemBillingInfo.TypeOfServiceID <> String.Empty Then sqlBuilder.AddField(schType.FnTypeOfServiceID(), dtoItemBillingInfo.TypeOfServiceID, DbType.String)
            Else
                sqlBuilder.AddField(schType.FnTypeOfServiceGUID(), typeOfServiceOverride.GUID, DbType.Guid)
                sqlBuilder.AddField(schType.FnTypeOfServiceID(), typeOfServiceOverride.ID, DbType.String)
            End If

            If dtoItemBillingInfo.VendorName <> String.Empty Then sqlBuilder.AddField(schType.FnVendorName(), dtoItemBillingInfo.VendorName, DbType.String)
            If dtoItemBillingInfo.PartName <> String.Empty Then sqlBuilder.AddField(schType.FnPartName(), dtoItemBillingInfo.PartName, DbType.String)
            If dtoItemBillingInfo.Location <> String.Empty Then sqlBuilder.AddField(schType.FnLocation(), dtoItemBillingInfo.Location, DbType.String)

            ' The column is True only when the caller bills the charge as reimbursable and the
            ' item itself is marked reimbursable. Otherwise it is stored as False.
            If isReimbursable Then
                sqlBuilder.AddField(schType.FnIsChargeReimbursable(), dtoItemBillingInfo.IsChargeReimbursable, DbType.Boolean)
            Else
                sqlBuilder.AddField(schType.FnIsChargeReimbursable(), False, DbType.Boolean)
            End If

            sqlBuilder.AddField(schType.FnUnitCost(), dtoItemBillingInfo.UnitCost, DbType.Decimal)
        End Sub

#End Region

#Region "Bill Execution: Recurring Charges"
        ''' <summary>
        ''' Builds a query on the recurring history view. It returns, for each matching row, the
        ''' item GUID, month numbers, last and next billing dates, install and delete dates, and the
        ''' settings for billing-date basis and mid-month handling. Rows must belong to the given
        ''' billed assignment and be installed on or before the bill's end date.
        ''' </summary>
        Private Function CreateCommandRecurringChargesNotBilled(schAssnItem As Common.Schema.View.EquipmentServiceBilledRecurringHistory,
                                                                newBillRecord As BillHistoryRecord,
                                                                accountReader As BillAccountReader,
                                                                billAssnGuid As Guid) As System.Data.Common.DbCommand
            Dim cmd = New DAOHelper.DAOCommandBuilder(m_daoHelper)

            cmd.AddRawSQLText("SELECT ")
            cmd.AddRawSQLText(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.GUID))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.MonthDateNumber))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.NextMonthStartingMonthDateNumber))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.LastBillingDate))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.NextBillingDate))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.IsLastMonthPartialAuto))

            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.BillingDateBasisPreference))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.MidMonthStartingPoint))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.BaseOnAccountingDayOrder))

            cmd.AddRawSQLText(" FROM ")
            cmd.AddRawSQLText(schAssnItem.ViewName)

            Dim swhere = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            swhere.AddItemToSearch(New Utilities.Search.Item(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), "=", billAssnGuid, DbType.Guid))
            swhere.AddItemToSearch(New Utilities.Search.Item(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date), "<=", newBillRecord.BillToDate, DbType.Date))

            ' Without an account reader, only rows with no billing account are selected. With one,
            ' only rows for that account are selected.
            If accountReader Is Nothing Then
                swhere.AddItemToSearch(New Utilities.Search.Item(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.BillingAccountGUID), " IS ", DBNull.Value, DbType.Guid))
            Else
                swhere.AddItemToSearch(New Utilities.Search.Item(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.BillingAccountGUID), "=", accountReader.GUID, DbType.Guid))
            End If

            ' Compares the delete date column with the next billing date column instead of a
            ' parameter value. In SQL, <> against NULL is not true, so the two IS NULL tests keep
            ' rows where either date is missing. The effect is that only rows whose next billing
            ' date equals the delete date are dropped.
            Dim swhereEnd = New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
            Dim fnEndDate = schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date, True)
            Dim fieldNextBillingDate = schAssnItem.AdditionalViewFieldItem(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.NextBillingDate)
            swhereEnd.AddItemToSearch(New Utilities.Search.Item(fnEndDate,
                                                                "<>",
                                                                fieldNextBillingDate,
                                                                Nothing))
            swhereEnd.AddItemToSearch(New Utilities.Search.Item(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date), " IS ", DBNull.Value, DbType.Date))
            swhereEnd.AddItemToSearch(New Utilities.Search.Item(fieldNextBillingDate.NameInView, " IS ", DBNull.Value, DbType.Date))
            swhere.AddGroupToSearch(swhereEnd)

            cmd.AddWhereClauseFromSearchGroup(swhere, True)

            ' Ordering by item GUID and then by next billing date descending keeps each item's
            ' rows together, with the latest next billing date first.
            cmd.AddRawSQLText(" ORDER BY ")
            cmd.AddRawSQLText(schAssnItem.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.GUID))
            cmd.AddCommaToSQLText()
            cmd.AddRawSQLText(schAssnItem.FnAdditional(Common.Schema.View.EquipmentServiceBilledRecurringHistory.AdditionalFields.NextBillingDate))
            cmd.AddRawSQLText(" DESC ")

            Return cmd.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Returns whether a recurring history row should be billed. A missing recurring cost
        ''' counts as zero, and a zero cost is billed only under Bill_as_Recurring_Charge. Unlike
        ''' the other overload, the one-time cost is not checked here. ZeroChargeIfVendorImported
        ''' sets RecurringCost to 0 on the row, and NoChargeIfVendorImported skips it.
        ''' </summary>
        Private Function ResolveRecurringCostBilling(dtoCharge As Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic) As Boolean
            If dtoCharge.RecurringCost.GetValueOrDefault = 0 Then
                Dim zeroCostBillingPolicy = ResolveZeroCostBillingPolicy(dtoCharge)
                If zeroCostBillingPolicy <> Common.Schema.EquipmentServiceType.ZeroCostBillingPolicy.Bill_as_Recurring_Charge Then Return False
            End If

            Select Case ResolveChargeSourceBillingPolicy(dtoCharge)
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.NoChargeIfVendorImported
                    Return False
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.ZeroChargeIfVendorImported
                    dtoCharge.RecurringCost = 0
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Mirrors ResolveOneTimeCostBilling. A zero recurring cost with a non-zero one-time cost
        ''' belongs to the one-time path. Example: with both costs zero, a Bill_as_One_Time_Charge
        ''' policy makes only the one-time check pass, and Bill_as_Recurring_Charge makes only this
        ''' one pass. Each still depends on the charge-source policy afterward.
        ''' </summary>
        Private Function ResolveRecurringCostBilling(dtoCharge As Common.Helpers.DAOCore.Billing.BilledAssignmentItemForBilling) As Boolean
            If dtoCharge.RecurringCost = 0 Then
                If dtoCharge.OneTimeCost <> 0 Then Return False
                If dtoCharge.ZeroCostBillingPolicy <> Common.Schema.EquipmentServiceType.ZeroCostBillingPolicy.Bill_as_Recurring_Charge Then Return False
            End If

            Select Case ResolveChargeSourceBillingPolicy(dtoCharge)
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.NoChargeIfVendorImported
                    Return False
                Case Common.Schema.EquipmentServiceType.ImportedChargeBillingPolicy.ZeroChargeIfVendorImported
                    dtoCharge.RecurringCost = 0
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Loads the unbilled recurring rows for one billed assignment, drops repeated GUIDs and
        ''' then bills the rest. The bill record's account GUID is passed alongside the reader.
        ''' </summary>
        Private Sub ExecuteBill__RecurringCharges(newBillRecord As BillHistoryRecord,
                                                  accountReader As BillAccountReader,
                                                  cnxBillItem As Unique.CoreBase.Root.DAOCore.IConnectionManager,
                                                  billAssnGuid As Guid,
                                                  orgGuid As Guid,
                                                  siteGuid As Guid)
            Dim lstRecurring = LoadRecurringChargesNotBilled(newBillRecord, accountReader, billAssnGuid)

            ExecuteBill__RecurringCharges_BillItems(newBillRecord, accountReader, newBillRecord.BillingAccountGUID,
                                                    cnxBillItem, billAssnGuid, FilterDuplicateHistory(lstRecurring),
                                                    orgGuid, siteGuid)
        End Sub

        ''' <summary>
        ''' Chooses the direct-bill history command when there is no account reader. Otherwise it
        ''' uses the account-management command, which also filters by the reader's GUID. Both load
        ''' rows up to the bill's end date.
        ''' </summary>
        Private Function LoadRecurringChargesNotBilled(newBillRecord As BillHistoryRecord,
                                                       accountReader As BillAccountReader,
                                                       billAssnGuid As Guid) As IEnumerable(Of Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)

            Dim stpWatch = Stopwatch.StartNew
            LogUpdateMessage($"Loading recurring charges not billed.  BilledAssnGUID = {billAssnGuid.ToString}",
                             Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            Dim hasAccount As Boolean

            ' hasAccount is set before each load call, and the Finally block logs the elapsed
            ' minutes and the path taken, even when a load throws.
            Try
                If accountReader Is Nothing Then
                    hasAccount = False
                    Return m_executionCommands.CmdDirectBillableItemRecurringHistory.LoadAll(
                        billAssnGuid,
                        newBillRecord.BillToDate)
                Else
                    hasAccount = True
                    Return m_executionCommands.CmdAccountManagementBillableItemRecurringHistory.LoadAll(
                        billAssnGuid,
                        newBillRecord.BillToDate,
                        accountReader.GUID)
                End If
            Finally
                stpWatch.Stop()
                LogUpdateMessage($"Finished loading recurring charges.  Total time to load in minutes: {stpWatch.Elapsed.TotalMinutes.ToString}.  Has Account Management = {hasAccount.ToString}",
                                 Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            End Try
        End Function

        ''' <summary>
        ''' Keeps the first row for each GUID and preserves their order. Example: rows with GUIDs A,
        ''' B, A give A, B. When nothing repeats, the input is returned as it is. Otherwise the
        ''' input is read a second time, so it must support being enumerated more than once.
        ''' </summary>
        Private Function FilterDuplicateHistory(lstRecurring As IEnumerable(Of Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)) _
            As IEnumerable(Of Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)

            If NoDuplicateFound(lstRecurring) Then
                Return lstRecurring
            End If

            Dim hashRecurringGuids As New HashSet(Of Guid)
            Dim lstNewRecurring = New List(Of Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)

            For Each dtoHist In lstRecurring
                If hashRecurringGuids.Add(dtoHist.GUID) Then
                    lstNewRecurring.Add(dtoHist)
                End If
            Next

            Return lstNewRecurring
        End Function

        ''' <summary>
        ''' Stops at the first GUID seen twice and returns False. An empty input returns True.
        ''' </summary>
        Private Function NoDuplicateFound(lstRecurring As IEnumerable(Of Unique.DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)) As Boolean
            Dim hashRecurringGuids As New HashSet(Of Guid)
            For Each dtoHist In lstRecurring
                If Not hashRecurringGuids.Add(dtoHist.GUID) Then _
                    Return False
            Next

            Return True
        End Function
#End Region
    End Class
#End Region

End Class
