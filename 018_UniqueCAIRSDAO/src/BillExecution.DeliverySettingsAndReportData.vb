' Holds the bill delivery settings and builds the exportable report sections for one bill, inside
' BillExecution. BillDeliverySettings reads system settings once in its constructor and then
' answers, for each delivery method, whether distribution should run. BillExportManager gets a
' bill record and a DAOBase; its constructors read the currency symbol and the zero-cost setting
' first, then build the call-type filter group, load the bill history row and find the account's
' organization names. Each GetReportData method then returns one report section, most of them by
' running a list action through DAOEntry and adding a total row.
Imports Unique.Utilities

Partial Friend Class BillExecution
    Inherits DAOBase

#Region "Bill Delivery"

    ''' <summary>
    ''' Encapsulates system settings associated with bill delivery
    ''' </summary>
    ''' <remarks></remarks>
    Partial Private Class BillDeliverySettings

        ''' <summary>
        ''' Every setting is read once, when the object is built, so a settings change shows only in
        ''' instances created after it. A boolean setting that is missing or does not convert falls
        ''' back to False. A month count that is missing or does not convert falls back to 60.
        ''' </summary>
        Public Sub New()
            Dim maint As New Maintenance

            m_distributeBillsToFolder = ConvHelper.TryBoolean(maint.GetSystemSettingByName("Distribute Bills To Folder"), False)
            m_distributeBillsToPrinter = ConvHelper.TryBoolean(maint.GetSystemSettingByName("Distribute Bills To Printer"), False)
            m_distributeBillsToEmail = ConvHelper.TryBoolean(maint.GetSystemSettingByName("Distribute Bills To Email"), False)
            ' The folder path is stored unconverted; DistributeBillsToFolder checks it before
            ' folder delivery is reported as on.
            m_billDistributionFolderPath = maint.GetSystemSettingByName("Bill Distribution Folder Path from CES")
            m_monthsToKeepOfficialBillFiles = ConvHelper.TryInteger(maint.GetSystemSettingByName("Months To Keep Official Bill Files"), 60)
            m_monthsToKeepUnOfficialBillFiles = ConvHelper.TryInteger(maint.GetSystemSettingByName("Months To Keep Unofficial Bill Files"), 60)

            'Should this not go somewhere different?
            Dim loader As New CAIRS.Core.Business.Billing.Report.Config.Command.LoadByCriteria
            ' The portal report configurations and the standard report template are loaded here
            ' along with the settings. The command is disposed as soon as LoadAll returns.
            m_lstReportConfiguration = loader.LoadListForPortal()
            Using cmd As New CAIRS.Core.Business.Billing.Report.Config.Command.StandardReportForPortal
                m_standardBillingReportConfiguration = cmd.LoadAll
            End Using

        End Sub

        ''' <summary>
        ''' A folder flag with no usable path counts as off. VB string comparison treats Nothing as
        ''' equal to String.Empty, so a path that is Nothing also gives False.
        ''' </summary>
        Public ReadOnly Property DistributeBillsToFolder() As Boolean
            Get
                If m_distributeBillsToFolder AndAlso Me.BillDistributionFolderPath = String.Empty Then
                    Return False
                End If
                Return m_distributeBillsToFolder
            End Get
        End Property

        Public ReadOnly Property DistributeBillsToPrinter() As Boolean
            Get
                Return m_distributeBillsToPrinter
            End Get
        End Property

        Public ReadOnly Property DistributeBillsToEmail() As Boolean
            Get
                Return m_distributeBillsToEmail
            End Get
        End Property

        ''' <summary>
        ''' This uses the guarded folder property, so a folder flag without a path does not start
        ''' distribution by itself.
        ''' </summary>
        Public ReadOnly Property ShouldRunBillDistribution() As Boolean
            Get
                Return DistributeBillsToEmail OrElse DistributeBillsToPrinter OrElse DistributeBillsToFolder
            End Get
        End Property

        ''' <summary>
        ''' This is the default (indexed) property, so settings(method) works as a lookup. Folder
        ''' goes through the same path check as DistributeBillsToFolder.
        ''' </summary>
        Default Public ReadOnly Property ShouldDistributeByType(ByVal deliveryMethod As CAIRS.Common.Schema.BillingAccount.DeliveryMethod) As Boolean
            Get
                Select Case deliveryMethod
                    Case CAIRS.Common.Schema.BillingAccount.DeliveryMethod.Printer
                        Return DistributeBillsToPrinter
                    Case CAIRS.Common.Schema.BillingAccount.DeliveryMethod.Email
                        Return DistributeBillsToEmail
                    Case CAIRS.Common.Schema.BillingAccount.DeliveryMethod.Folder
                        Return DistributeBillsToFolder
                    Case Else
                        ' Any enum value other than Printer, Email or Folder throws instead of
                        ' returning False, so a new delivery method must get its own Case here.
                        Throw New ArgumentException("Missing Enum:  Delivery method value of " & deliveryMethod.ToString & " is not valid.")
                End Select
            End Get
        End Property

        Public ReadOnly Property BillDistributionFolderPath() As String
            Get
                Return m_billDistributionFolderPath
            End Get
        End Property

        Public ReadOnly Property MonthsToKeepOfficialBillFiles() As Integer
            Get
                Return m_monthsToKeepOfficialBillFiles
            End Get
        End Property

        Public ReadOnly Property MonthsToKeepUnOfficialBillFiles() As Integer
            Get
                Return m_monthsToKeepUnOfficialBillFiles
            End Get
        End Property

        Public ReadOnly Property ReportConfigurationList() As List(Of CAIRS.Core.Business.Billing.Report.Config.Main)
            Get
                Return m_lstReportConfiguration
            End Get
        End Property

        Public ReadOnly Property StandardBillingReportConfiguration() As CAIRS.Common.Helpers.Billing.ReportTemplate
            Get
                Return m_standardBillingReportConfiguration
            End Get
        End Property

    End Class

#End Region

#Region "Report Generation Classes"

    ''' <summary>
    ''' Prepares an Export Helper Object for Bill Reports
    ''' 
    ''' Custom Report objects exist to build an export helper on objects
    ''' of various types.  Each has a different targeted purpose
    ''' </summary>
    ''' <remarks>
    ''' This object is used in two locations, Portal and Oboe.
    ''' 
    ''' Currently, this one contains functionality not contained in the other.
    ''' As such, the only functionality used in both places is implemented here.
    ''' 
    ''' Should this change in the future, all functionality in the bases shall be
    ''' MOVED to this version of the class in such a fashion that both locations
    ''' can use this one instance as-is.
    ''' </remarks>
    Partial Friend Class BillExportManager
        Inherits CAIRS.Common.ExportBase.UniqueExportBase

#Region "declarations and constructor methods"

        ''' <summary>
        ''' The bill record that every loader and report method reads its GUIDs, account number and
        ''' account type from. The preview constructor leaves it unset.
        ''' </summary>
        Protected m_helpBillRecord As CAIRS.Common.Helpers.Billing.BillsByDeliveryMethod
        Private m_billWithBalance As BillExecution.BillHistoryWithBalance
        ''' <summary>
        ''' Gives the DAO calls their selects and the user privileges passed to
        ''' DAOEntry.ProcessRequest.
        ''' </summary>
        Private m_daoBaseClass As DAOBase 'This is used for security!
        ''' <summary>
        ''' Set to True only by the preview constructor.
        ''' </summary>
        Private m_isOverlayPreview As Boolean = False 'This is repurposed slightly
        Private m_modelState As Unique.Utilities.ModelState

        ''' <summary>
        ''' Comma-separated names of the account's organizations at the lowest level value, filled
        ''' by LoadOrganizationForAccount. The preview constructor sets a fixed placeholder instead.
        ''' </summary>
        Private m_orgsForAccount As String

        ''' <summary>
        ''' Starts as an empty group and is replaced in LoadCallTypeSearchGroup. Only the
        ''' ActiveCalls list action uses it, and only when it holds items. The protected constructor
        ''' never replaces it.
        ''' </summary>
        Private m_group As New Search.Group
        ''' <summary>
        ''' Total charge of filtered Call Records
        ''' </summary>
        ''' <remarks></remarks>
        Private m_filteredTotalCallCharge As Decimal
        ''' <summary>
        ''' Set when at least one excluded call type exists. The zero-cost filter alone does not set
        ''' it, so no filtered total is calculated in that case.
        ''' </summary>
        Private m_HasFilteredTotalCallCharge As Boolean

        ''' <summary>
        ''' Total Reimbursable charge of filtered Call Records
        ''' </summary>
        ''' <remarks></remarks>
        Private m_filteredReimbursableTotalCallCharge As Decimal
        ''' <summary>
        ''' Set when an excluded call type is also one of the account's reimbursable call types.
        ''' </summary>
        Private m_HasFilteredReimbursableTotalCallCharge As Boolean
        'Page 1

        ''' <summary>
        ''' Local currency symbol
        ''' </summary>
        ''' <remarks></remarks>
        Private m_localCurrencySymbol As String

        ''' <summary>
        ''' Exclude Zero Cost Calls
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ExcludeZeroCostBilling As Boolean

        'Page 2
        Private m_SubscriberName As String = String.Empty
        Private m_AccountOverdueStatus As String = String.Empty
        ''' <summary>
        ''' Nullable so "not loaded" stays distinct from any real status value.
        ''' </summary>
        Private m_AccountStatus As Common.Schema.BillingAccount.Status? = Nothing

        ''' <param name="daoBaseClass"> Only For Generating SEC_ASC of pageId="29"</param> 
        Public Sub New(ByVal daoBaseClass As DAOBase,
                       ByVal p_modelState As Unique.Utilities.ModelState)
            ' Preview constructor: no bill record is stored and nothing is loaded from the
            ' database apart from the two settings read in New_Initialize.
            MyBase.New("Billing Report", Common.ExportBase.UniqueExportBase.ExportOption.ExportBoth)
            m_isOverlayPreview = True
            m_modelState = p_modelState
            m_orgsForAccount = "(Organization Name)"

            New_Initialize(daoBaseClass)

        End Sub

        ''' <summary>
        ''' The order matters. New_Initialize must run first because LoadCallTypeSearchGroup reads
        ''' m_ExcludeZeroCostBilling and LoadBillHistory uses m_daoBaseClass. The bill record must
        ''' be stored before either loader, since both read its GUIDs.
        ''' </summary>
        Public Sub New(ByVal helpBillRecord As CAIRS.Common.Helpers.Billing.BillsByDeliveryMethod,
                       ByVal daoBaseClass As DAOBase)
            MyBase.New("Billing Report", Common.ExportBase.UniqueExportBase.ExportOption.ExportBoth)

            New_Initialize(daoBaseClass)

            'Load more data at this point...
            m_helpBillRecord = helpBillRecord

            LoadCallTypeSearchGroup()
            LoadBillHistory()

        End Sub

        ''' <summary>
        ''' For derived classes that need their own notice title. Bill history is loaded only when a
        ''' record is passed. The call-type group is never built, so m_group stays empty and
        ''' ActiveCalls reports get no extra filter.
        ''' </summary>
        Protected Sub New(ByVal noticeTitle As String, ByVal daoBaseClass As DAOBase,
                          ByVal helpBillRecord As CAIRS.Common.Helpers.Billing.BillsByDeliveryMethod)
            MyBase.New(noticeTitle, Common.ExportBase.UniqueExportBase.ExportOption.ExportBoth)

            New_Initialize(daoBaseClass)

            'Load more data at this point...
            m_helpBillRecord = helpBillRecord
            If m_helpBillRecord IsNot Nothing Then
                LoadBillHistory()
            End If

        End Sub

        ''' <summary>
        ''' Shared by all constructors: stores the DAO base and reads the currency symbol used to
        ''' format exports. It also reads the zero-cost exclusion flag, which is False when the
        ''' setting is missing.
        ''' </summary>
        Private Sub New_Initialize(daoBaseClass As DAOBase)

            m_daoBaseClass = daoBaseClass

            Using db As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                m_localCurrencySymbol = db.GetValue("Current_Currency_Symbol")
                m_ExcludeZeroCostBilling = db.GetValueAsBoolean("Exclude_Zero_Cost_Billing", False)
            End Using

        End Sub

#End Region

        '1) Account Tab

        Protected Sub LoadBillHistory()
            ' Loads the one combined balance row for this bill, then the account's organization
            ' names, and wraps the row in a BillHistoryWithBalance.
            Dim viwPRBC As New CAIRS.Common.Schema.View.PortalBalanceCombined

            'Get Bill History Record.
            Dim srchFilter As New Search.Item(viwPRBC.Fn(CAIRS.Common.Schema.BilledHistory.Fields.GUID), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)

            ' Selects every column ("*") of the combined view, filtered on the billed history
            ' GUID.
            Dim rsObj As DataTable = m_daoBaseClass.DoSelectWithoutDisplay(viwPRBC.ViewName, srchFilter, False, , , "*")

            'Must have data, or we are in trouble.
            If Not Utilities.ADOMod.IsDataTableWithRows(rsObj) Then
                ' A bill record with no matching history row stops report generation here. The
                ' account number is put in the message so the failing account can be identified.
                Throw New ApplicationException("Failed to load related bill for account, " & m_helpBillRecord.Values.AccountNumber & ".  Error attempting to generate billing report.")
            End If

            LoadOrganizationForAccount(m_helpBillRecord.Values.BillingAccountGUID)

            m_billWithBalance = New BillExecution.BillHistoryWithBalance(rsObj, viwPRBC)

        End Sub

        ''' <summary>
        ''' Creates a search group based on the exclude call types attached to the account and $0.00 settings
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LoadCallTypeSearchGroup()
            ' Builds m_group, the set of AND-ed exclusion conditions used when listing active
            ' calls. It also works out the two filtered totals. Example: excluded types A and B,
            ' reimbursable types B and C. The first group gets Call_Type <> A and Call_Type <> B,
            ' and B is marked as a reimbursable exclusion. The second group then gets Call_Type =
            ' C.
            Dim firstSG As New Search.Group

            If m_ExcludeZeroCostBilling Then
                ' With the setting on, calls whose total charge is exactly zero are left out of
                ' the list and of the filtered total.
                firstSG.AddItemToSearch(New Search.Item(CAIRS.Common.Schema.CallRecord.Fields.TotalCallCharge.ToString, " <> ", 0, DbType.Decimal))
            End If

            Dim dtExcludeCallTypes As New DataTable
            ' Call types the account is set to exclude from billing. The loop below expects a
            ' Call_Type column named as in the CallRecord schema.
            dtExcludeCallTypes = GetExcludeCallTypes(m_helpBillRecord.Values.BillingAccountGUID)

            'CallRecord Schema and Table
            Dim schCR As New CAIRS.Common.Schema.CallRecord
            Dim strCallTypeField As String = schCR.Fn(CAIRS.Common.Schema.CallRecord.Fields.Call_Type)
            Dim strTotalCallChargeField As String = schCR.Fn(CAIRS.Common.Schema.CallRecord.Fields.TotalCallCharge)
            Dim strChargeTypeField As String = schCR.Fn(CAIRS.Common.Schema.CallRecord.Fields.ChargeType)
            Dim tblName As String = schCR.TableName

            'Reimbursable Call Type Search Group
            Dim sglOutOfReimbursableCallType As New Search.Group

            ' With no excluded call types, the first group holds at most the zero-cost condition
            ' and both total flags stay False.
            If Not dtExcludeCallTypes Is Nothing Then
                If dtExcludeCallTypes.Rows.Count > 0 Then
                    Dim dtReimbursableCallType As New DataTable
                    dtReimbursableCallType = BillManager.GetCallTypeReimbursableTable(m_helpBillRecord.Values.BillingAccountGUID)

                    Dim lstCallTypeToExclude As New List(Of String)
                    Dim strTempCallType As String
                    Dim hasFoundMatchingCallType As Boolean
                    For Each drow As DataRow In dtExcludeCallTypes.Rows
                        hasFoundMatchingCallType = False
                        strTempCallType = drow(strCallTypeField)

                        ' Every excluded call type becomes its own not-equal condition in the
                        ' first group.
                        firstSG.AddItemToSearch(New Search.Item(strCallTypeField, " <> ", strTempCallType, DbType.String))
                        m_HasFilteredTotalCallCharge = True

                        ' The inner loop stops at the first match, so each excluded type is added
                        ' to lstCallTypeToExclude at most once.
                        If dtReimbursableCallType.Rows.Count > 0 Then
                            For Each drowReimbursable As DataRow In dtReimbursableCallType.Rows
                                Dim strReimbursableCallType As String = drowReimbursable(strCallTypeField)

                                If strReimbursableCallType = strTempCallType Then
                                    m_HasFilteredReimbursableTotalCallCharge = True
                                    lstCallTypeToExclude.Add(strReimbursableCallType)
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                    ' The second group lists, as equality conditions, the reimbursable call types
                    ' that were not excluded. It is built only when at least one reimbursable type
                    ' was excluded.
                    If m_HasFilteredReimbursableTotalCallCharge Then
                        For Each drow As DataRow In dtReimbursableCallType.Rows
                            Dim strReimbursableCallType As String = drow(strCallTypeField)

                            If Not lstCallTypeToExclude.Contains(strReimbursableCallType) Then
                                sglOutOfReimbursableCallType.AddItemToSearch(New Search.Item(strCallTypeField, " = ", strReimbursableCallType, DbType.String))
                            End If
                        Next

                        ' When every reimbursable type was excluded, an equality test on an empty
                        ' call type is added so the group still carries a condition and is never
                        ' empty.
                        If Not sglOutOfReimbursableCallType Is Nothing AndAlso sglOutOfReimbursableCallType.Items.Count = 0 Then
                            sglOutOfReimbursableCallType.AddItemToSearch(New Search.Item(strCallTypeField, " = ", "", DbType.String))
                        End If
                    End If


                End If
            End If

            'Assign First Search Group
            m_group = firstSG

            ' Both totals go through GetTotalCostForTable on the call record table, passing the
            ' charge-type field. The reimbursable total is calculated only inside the outer check,
            ' so it needs both flags.
            If m_HasFilteredTotalCallCharge Then
                'Calculate on first search group
                m_filteredTotalCallCharge = GetTotalCostForTable(tblName, strTotalCallChargeField, strChargeTypeField, True, firstSG)

                If m_HasFilteredReimbursableTotalCallCharge Then
                    'calculate on second search group
                    m_filteredReimbursableTotalCallCharge = GetTotalCostForTable(tblName, strTotalCallChargeField, strChargeTypeField, True, sglOutOfReimbursableCallType)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Finds the organizations linked to the billing account and keeps only those at the first
        ''' level value in ascending order. Example: rows (1, East), (1, West), (2, North) give
        ''' "East, West".
        ''' </summary>
        Private Sub LoadOrganizationForAccount(ByVal bacGuid As Guid)

            Dim daoh As New DAOHelper(Nothing, Nothing, Nothing)
            Dim bldr As New DAOHelper.DAOCommandBuilder(daoh)

            Dim bac As New CAIRS.Common.Schema.BillingAccountOrgAssoc
            Dim org As New CAIRS.Common.Schema.OrgData

            Dim fnOrgName As String = org.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Name)
            Dim fnOrgLevel As String = org.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Level)

            ' The SQL reads the organization name and level from the association table joined to
            ' the organization table. The account GUID is passed as the parameter BACGuid. Sorting
            ' by level and then name means equal-level names come out in alphabetical order.
            bldr.AddRawSQLText("SELECT ")
            bldr.AddRawSQLText(fnOrgName)
            bldr.AddCommaToSQLText()
            bldr.AddRawSQLText(fnOrgLevel)
            bldr.AddRawSQLText(" FROM ")
            bldr.AddRawSQLText(ADOMod.SQLInnerJoin(bac.TableName, bac.Fn(CAIRS.Common.Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID), org.TableName, org.Fn(CAIRS.Common.Schema.OrgData.Fields.GUID), True))
            bldr.AddRawSQLText(" WHERE ")
            bldr.AddSQLExpression(bac.Fn(CAIRS.Common.Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, True), "=", "BACGuid", bacGuid, DbType.Guid, True)
            bldr.AddRawSQLText(" ORDER BY ")
            bldr.AddRawSQLText(fnOrgLevel)
            bldr.AddCommaToSQLText()
            bldr.AddRawSQLText(fnOrgName)

            'Send it the other way... I hate these
            Dim tbl As DataTable = daoh.FillDataTable(bldr.BuildDbCommand, org.TableName, False)

            ' Holds the level of the first row. It stays Nothing, and the name list stays empty,
            ' when the account has no organizations.
            Dim highestLevel? As Integer

            Dim levelCol As Integer = tbl.Columns(fnOrgLevel).Ordinal
            Dim nameCol As Integer = tbl.Columns(fnOrgName).Ordinal


            ' The field is cleared before the loop, so an account with no rows ends with an empty
            ' name instead of a stale or placeholder value.
            m_orgsForAccount = String.Empty

            For Each dbr As DataRow In tbl.Rows
                'Check in compare to see if higher...
                'Possibly need a different type of check?

                If highestLevel Is Nothing Then
                    highestLevel = CInt(dbr(levelCol))
                    m_orgsForAccount = dbr(nameCol).ToString
                Else
                    ' Rows arrive in ascending level order, so the first row with a larger level
                    ' ends the loop. Every later row would be at that level or higher.
                    If highestLevel.Value < CInt(dbr(levelCol)) Then
                        Exit For
                    Else
                        m_orgsForAccount &= ", " & dbr(nameCol).ToString
                    End If
                End If
            Next

        End Sub


        ''' <summary>
        ''' Convenience overload for reports built on the equipment/service assignment view. The
        ''' charge period cost is totalled and bill rows are matched on that view's billed history
        ''' GUID. No caption column is given, so the total row has no "Total:" label.
        ''' </summary>
        Friend Function GetReportData__ByListActionKey(ByVal listActionKey As String _
                                                       , ByVal exportCaption As String _
                                                       , ByVal schChargeBase As CAIRS.Common.Schema.View.EquipmentServiceAssignedList
                                                       ) As CAIRS.Common.ExportBase.DatasetExportObject
            Return GetReportData__ByListActionKey(listActionKey, exportCaption _
                                                  , schChargeBase.ViewName _
                                                  , schChargeBase.Fn(CAIRS.Common.Schema.View.EquipmentServiceAssignedList.Fields.ChargePeriodCost) _
                                                  , schChargeBase.Fn(CAIRS.Common.Schema.View.EquipmentServiceAssignedList.Fields.BilledHistoryGUID))
        End Function

        ''' <summary>
        ''' Runs the named list action through DAOEntry for this bill and returns its first table as
        ''' an export object. When fnCost is given, a total row is added. It returns Nothing when
        ''' the action yields no rows, so callers must handle a missing section.
        ''' </summary>
        Friend Function GetReportData__ByListActionKey(ByVal listActionKey As String _
                                                       , ByVal exportCaption As String _
                                                       , ByVal tableOrViewName As String _
                                                       , ByVal fnCost As String _
                                                       , ByVal fnBilledHistoryGUID As String _
                                                       , Optional fnTotalCaptionCol As String = Nothing) As CAIRS.Common.ExportBase.DatasetExportObject
            ' The list action key chooses the query DAOEntry runs. The GUID entry limits it to
            ' this bill's history record.
            Dim model As New Unique.Utilities.ModelState(listActionKey)
            model.HashTable.Item("GUID") = m_helpBillRecord.Values.BilledHistoryGUID

            Dim hasExtraSearchGroup As Boolean = False

            ' The call-type exclusion group goes only to the active calls list, and only when it
            ' has items. hasExtraSearchGroup records this so the total below uses the same filter
            ' as the listed rows.
            If listActionKey = "ActiveCalls.LIST.ByBilledHistory" AndAlso m_group IsNot Nothing AndAlso m_group.Items.Count > 0 Then
                model.HashTable.Item("SearchController_SearchGroup") = m_group
                hasExtraSearchGroup = True
            End If

            model.HashTable.Item("AccountType") = m_helpBillRecord.Values.AccountType

            ' Runs under the privileges of the DAOBase given to the constructor. Results come back
            ' in the same model hashtable under "DataSet".
            DAOEntry.ProcessRequest(model, m_daoBaseClass.UserPrivileges)

            Dim rsObj As DataSet = model.HashTable.Item("DataSet")
            If Utilities.ADOMod.IsDatasetWithRows(rsObj) Then

                Dim rs As DataTable = rsObj.Tables(0)

                ' VB treats Nothing as equal to String.Empty, so passing either one for fnCost
                ' skips the total row and the bold last row.
                Dim hasTotalCost As Boolean = fnCost <> String.Empty
                If hasTotalCost Then

                    Dim totalCost As Decimal
                    ' The one-time and recurring lists share one view, so their totals add a
                    ' filter on IsChargePeriodRecurring (0 for one-time, 1 for recurring). Each
                    ' total then matches its own listed rows.
                    If listActionKey = "BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails" Then
                        Dim onetimeGroup As New Search.Group(Search.SearchOperator.[AND])
                        onetimeGroup.AddItemToSearch(New Search.Item(CAIRS.Common.Schema.View.EquipmentServiceAssignedList.Fields.IsChargePeriodRecurring.ToString(), " = ", 0, DbType.Byte))
                        totalCost = GetTotalCostForTable(tableOrViewName, fnCost, fnBilledHistoryGUID, True, onetimeGroup)

                    ElseIf listActionKey = "BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails" Then
                        Dim recurringGroup As New Search.Group(Search.SearchOperator.[AND])
                        recurringGroup.AddItemToSearch(New Search.Item(CAIRS.Common.Schema.View.EquipmentServiceAssignedList.Fields.IsChargePeriodRecurring.ToString(), " = ", 1, DbType.Byte))
                        totalCost = GetTotalCostForTable(tableOrViewName, fnCost, fnBilledHistoryGUID, True, recurringGroup)

                    Else
                        ' For all other keys, m_group is passed along with hasExtraSearchGroup.
                        ' For keys other than ActiveCalls that flag is False.
                        totalCost = GetTotalCostForTable(tableOrViewName, fnCost, fnBilledHistoryGUID, hasExtraSearchGroup, m_group)
                    End If

                    'Add a total row to billing lines dataset.
                    rsObj.EnforceConstraints = False
                    ' Constraints are turned off first because the new row fills only the cost
                    ' and, optionally, the caption column. Adding it could otherwise be rejected
                    ' by non-null or key constraints on the table.
                    Dim totalRow As DataRow = rs.NewRow
                    totalRow.Item(fnCost) = totalCost
                    If fnTotalCaptionCol <> String.Empty Then totalRow.Item(fnTotalCaptionCol) = "Total:"
                    rs.Rows.Add(totalRow)
                End If

                Dim rtn As New CAIRS.Common.ExportBase.DatasetExportObject(rs, exportCaption, m_localCurrencySymbol)
                ' The total row is the last row only when it was added, so bolding follows
                ' hasTotalCost.
                rtn.LastRowIsBold = hasTotalCost
                Return rtn
            End If
            ' Reached when DAOEntry returns no dataset or no rows.
            Return Nothing 'No Data Table
        End Function

        ''' <summary>
        ''' Builds a one-row summary directly through the general DAO manager rather than DAOEntry,
        ''' so no user privileges take part. It holds the account number, billing dates, balance
        ''' fields and a computed total statement balance.
        ''' </summary>
        Friend Function GetReportData_BillSummary() As CAIRS.Common.ExportBase.ExportableBaseObject

            Dim schAcct As New CAIRS.Common.Schema.BillingAccount
            Dim schBH As New CAIRS.Common.Schema.BilledHistory

            Dim manager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
            Dim bldr As CoreBase.Root.DAOCore.ICommandBuilder = manager.CreateCommandBuilder()


            Dim selFldList As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

            'Build a Select Statement
            'Account Information
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schAcct.Fn(CAIRS.Common.Schema.BillingAccount.Fields.Account_Number, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.OriginalStartDate, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.OriginalEndDate, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.BillingCycleDay, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.CurrentStatementDate, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.LastStatementDate, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.Due_Date, True)))

            'Balances
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.UnPaidNonReimbursableBalance, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.ReimbursableBalance, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.AdjustmentAmount, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.NonReimbursableBalance, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.TotalMinimumCost, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.CreditAmount, True)))
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.PreviousPaymentAmount, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.ReimbursableCalls, True)))

            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.NonReimbursableCalls, True)))

            Dim billFieldHelper As New CAIRS.Common.Schema.View.BillingFieldHelper
            ' The total statement balance comes from the field definition in BillingFieldHelper.
            ' Its result column takes the name of the PortalAdjReimb field.
            selFldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.Create(billFieldHelper.TotalStatementBalanceFieldDefinition(), CAIRS.Common.Schema.View.PortalRunningBalance.Fields.PortalAdjReimb.ToString))

            bldr.AddSelectClauseWithFieldList(selFldList)
            bldr.AddFromClause()

            bldr.AddInnerJoin(schBH.TableName, schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.BillingAccountGUID), schAcct.TableName, schAcct.Fn(CAIRS.Common.Schema.BillingAccount.Fields.GUID))

            bldr.AddWhereClause()

            ' The inner join to the billing account plus this GUID filter gives at most one row
            ' for the bill.
            bldr.AddSQLExpression(schBH.Fn(CAIRS.Common.Schema.BilledHistory.Fields.GUID, True), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)

            ' Returning inside Using still disposes the command. The filled table stays usable
            ' because it does not depend on the command.
            Using cmd As System.Data.Common.DbCommand = bldr.BuildDbCommand

                Dim tbl As DataTable = manager.FillManager.FillDataTable(cmd, "Bill_Summary", False)
                Dim rr As New CAIRS.Common.ExportBase.DatasetExportObject(tbl, "Bill Summary", m_localCurrencySymbol)
                Return rr
            End Using
        End Function

        ''' <summary>
        ''' Passes String.Empty as the cost field, so this section gets no total row and no bold
        ''' last row.
        ''' </summary>
        Friend Function GetReportData_NumberCircuitSummary() As CAIRS.Common.ExportBase.ExportableBaseObject

            Dim schReportData As New CAIRS.Common.Schema.View.BilledHistoryCombinedCostByExtensionSummary

            Return GetReportData__ByListActionKey("BillExecution.LIST.BillInfoByNumberOrCircuit", "Number - Circuit Summary" _
                                                  , schReportData.ViewName _
                                                  , String.Empty _
                                                  , schReportData.Fn(CAIRS.Common.Schema.View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID, False))
        End Function

        ''' <summary>
        ''' The list action key also chooses the IsChargePeriodRecurring = 0 filter for the total in
        ''' GetReportData__ByListActionKey.
        ''' </summary>
        Friend Function GetReportData_OneTimeCharges() As CAIRS.Common.ExportBase.DatasetExportObject
            Return GetReportData__ByListActionKey("BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails", "One-Time Charges" _
                                                  , New CAIRS.Common.Schema.View.EquipmentServiceAssignedList)
        End Function

        Friend Function GetReportData_RecurringCharges() As CAIRS.Common.ExportBase.DatasetExportObject
            Return GetReportData__ByListActionKey("BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails", "Recurring Charges" _
                                                  , New CAIRS.Common.Schema.View.EquipmentServiceAssignedList)
        End Function

        ''' <summary>
        ''' PCARD and other accounts use the same list action and total. Only the section caption
        ''' changes, "Funding" versus "Payments".
        ''' </summary>
        Friend Function GetReportData_Payments() As CAIRS.Common.ExportBase.DatasetExportObject
            Dim schPR As New CAIRS.Common.Schema.View.BillingAccountFundingList
            If m_helpBillRecord.Values.AccountType = CAIRS.Common.Schema.BillingAccount.Account_Type.PCARD Then
                Return GetReportData__ByListActionKey("BillingAccountFunding.LIST.ForBill", "Funding", schPR.ViewName, schPR.Fn(CAIRS.Common.Schema.View.BillingAccountFundingList.Fields.Amount_Due), schPR.Fn(CAIRS.Common.Schema.View.BillingAccountFundingList.Fields.BilledHistoryGUID))

            Else
                Return GetReportData__ByListActionKey("BillingAccountFunding.LIST.ForBill", "Payments", schPR.ViewName, schPR.Fn(CAIRS.Common.Schema.View.BillingAccountFundingList.Fields.Amount_Due), schPR.Fn(CAIRS.Common.Schema.View.BillingAccountFundingList.Fields.BilledHistoryGUID))
            End If

        End Function

        ''' <summary>
        ''' Adjustments are totalled on CalculatedAmount from the adjustment table and matched on
        ''' its billed history GUID.
        ''' </summary>
        Friend Function GetReportData_Adjustments() As CAIRS.Common.ExportBase.DatasetExportObject
            Dim schAdj As New CAIRS.Common.Schema.BillingAccountAdjustment

            Return GetReportData__ByListActionKey("BillingAccountAdjustment.LIST.ByBill", "Adjustments", schAdj.TableName, schAdj.Fn(CAIRS.Common.Schema.BillingAccountAdjustment.Fields.CalculatedAmount), schAdj.Fn(CAIRS.Common.Schema.BillingAccountAdjustment.Fields.BilledHistoryGUID))
        End Function


    End Class
#End Region

End Class
