' Builds the per-item sections of a billing report, where an item is either a directory number
' with call charges or a billed assignment with one-time or recurring charges.
' LoadSectionValuesList reads the billed history's call, one-time and recurring charge rows and
' merges them into one value set per item, keyed by name plus item type. It then adds directory
' listing details for number and set-main items and fills in per-item totals. The class also owns
' three section builders per section kind, one for each ChargeTypeIncludeOption, and hands them
' out through the overridden SectionBuilder properties. Call sections are added only for number
' items, and DoDispose releases every builder.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CAIRS.Common.Helpers.DAOCore

Namespace Billing.Report.Builder
    ''' <summary>
    ''' Supplies the base separation helper with its section values, its builders and the rules for
    ''' which sections apply to each item; the base constructor runs before any builder here is
    ''' created.
    ''' </summary>
    Friend Class SeparationByConfiguredItemHelper
        Inherits BaseReportSeparationHelper

#Region "Member Variables"
#Region "1. Call Detail"
        ''' <summary>
        ''' Each report section kind has three commands, for all, reimbursable-only and
        ''' non-reimbursable-only charges. They are created together in the constructor, chosen by
        ''' the matching SectionBuilder property and released in DoDispose.
        ''' </summary>
        Private m_CmdCallDetailByExtension As CmdCallDetailByExtension
        Private m_cmdReimburseCallDetailByExtension As CmdCallDetailByExtension
        Private m_cmdNonReimburseCallDetailByExtension As CmdCallDetailByExtension
#End Region
#Region "2. OneTime Charges Command"
        Private m_CmdOneTimeByExtension As CmdOneTimeByExtension
        Private m_cmdReimburseOneTimeByExtension As CmdOneTimeByExtension
        Private m_cmdNonReimburseOneTimeByExtension As CmdOneTimeByExtension
#End Region

#Region "3. Recurring Charges Command"
        Private m_CmdRecurringByExtension As CmdRecurringByExtension
        Private m_cmdReimburseRecurringByExtension As CmdRecurringByExtension
        Private m_cmdNonReimburseRecurringByExtension As CmdRecurringByExtension

#End Region

#Region "7. Call Summary by Type Section Builder"
        Private m_CmdCallSummaryByTypeForExtension As CmdCallSummaryByTypeForExtension
        Private m_cmdReimburseCallSummaryByTypeForExtension As CmdCallSummaryByTypeForExtension
        Private m_cmdNonReimburseCallSummaryByTypeForExtension As CmdCallSummaryByTypeForExtension

#End Region

#Region "8. Call Detail By Type for Extension"
        Private m_CmdCallDetailByTypeForExtension As CmdCallDetailByTypeForExtension
        Private m_cmdReimburseCallDetailByTypeForExtension As CmdCallDetailByTypeForExtension
        Private m_cmdNonReimburseCallDetailByTypeForExtension As CmdCallDetailByTypeForExtension
#End Region

#Region "9.Recurring Summary by Item for Extension"
        Private m_CmdRecurringSummaryByExtension As CmdRecurringSummaryByItemForExtension
        Private m_cmdReimburseRecurringSummaryByExtension As CmdRecurringSummaryByItemForExtension
        Private m_cmdNonReimburseRecurringSummaryByExtension As CmdRecurringSummaryByItemForExtension
#End Region

#Region "OneTimeSummary by Item for Extension"
        Private m_CmdOneTimeSummaryByExtension As CmdOneTimeSummaryByItemForExtension
        Private m_cmdReimburseOneTimeSummaryByExtension As CmdOneTimeSummaryByItemForExtension
        Private m_cmdNonReimburseOneTimeSummaryByExtension As CmdOneTimeSummaryByItemForExtension
#End Region

#End Region

        ''' <summary>
        ''' The base constructor must run first, because InitCommands reads HelpBillHistory and
        ''' CurrencySymbol from the base when it builds each command.
        ''' </summary>
        Public Sub New(ByVal p_billHistory As Common.Helpers.Billing.History, ByVal p_main As Config.Main, ByVal p_currencySymbol As String)
            MyBase.New(p_billHistory, p_main, p_currencySymbol)
            InitCommands()
        End Sub

        ''' <summary>
        ''' Each InitCommands_ method fills only its own trio of fields and reads nothing the others
        ''' set, so the order of these calls does not affect the result.
        ''' </summary>
        Private Sub InitCommands()
            InitCommands_CallDetailByExtension()
            InitCommands_CallDetailByTypeForExtension()
            InitCommands_OneTimeByExtension()
            InitCommands_RecurringByExtension()
            InitCommands_CallSummaryByTypeForExtension()
            InitCommands_RecurringSummaryByItemForExtension()
            InitCommands_OneTimeSummaryByItemForExtension()
        End Sub

        Private Sub InitCommands_CallDetailByExtension()
            ' All three commands share the same HelpBillHistory and currency symbol and differ
            ' only in which charge type they include.
            m_CmdCallDetailByExtension = New CmdCallDetailByExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseCallDetailByExtension = New CmdCallDetailByExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseCallDetailByExtension = New CmdCallDetailByExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Marked Default, so an instance can be indexed directly by charge type to get the call
        ''' detail builder. Each supported option maps to exactly one of the three fields created by
        ''' InitCommands_CallDetailByExtension.
        ''' </summary>
        Protected Overrides Default ReadOnly Property SectionBuilderCallDetails(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdCallDetailByExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseCallDetailByExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseCallDetailByExtension
                    ' Any ChargeTypeIncludeOption value without its own case throws here instead
                    ' of returning Nothing. A new option therefore needs a case and a field in
                    ' every SectionBuilder property.
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property

        Private Sub InitCommands_OneTimeByExtension()
            m_CmdOneTimeByExtension = New CmdOneTimeByExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseOneTimeByExtension = New CmdOneTimeByExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseOneTimeByExtension = New CmdOneTimeByExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping as the call detail builder, returning the one-time charge
        ''' commands.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderOneTimeCharges(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdOneTimeByExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseOneTimeByExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseOneTimeByExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property

        Private Sub InitCommands_RecurringByExtension()
            m_CmdRecurringByExtension = New CmdRecurringByExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseRecurringByExtension = New CmdRecurringByExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseRecurringByExtension = New CmdRecurringByExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping, returning the recurring charge commands.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderRecurringCharges(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdRecurringByExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseRecurringByExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseRecurringByExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property

        Private Sub InitCommands_CallSummaryByTypeForExtension()
            m_CmdCallSummaryByTypeForExtension = New CmdCallSummaryByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseCallSummaryByTypeForExtension = New CmdCallSummaryByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseCallSummaryByTypeForExtension = New CmdCallSummaryByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping, returning the call summary by type commands.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderCallSummaryByType(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdCallSummaryByTypeForExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseCallSummaryByTypeForExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseCallSummaryByTypeForExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Collects one ISectionDataValue per configured item in three passes that share one open
        ''' connection and one listing loader. The first pass covers call charges by directory
        ''' number, the second one-time charges and the third recurring charges, each per billed
        ''' assignment. Items from different passes with the same name and type merge into one
        ''' entry. Every entry then gets its totals, and the entries are returned in key order.
        ''' </summary>
        Protected Overrides Function LoadSectionValuesList() As List(Of ISectionDataValue)
            ' Keyed by KeyByConfiguredItemName, so the same name under two item types gives two
            ' separate entries. Sorting by key also fixes the order of the returned sections.
            Dim dictAssignmentValues As New SortedDictionary(Of String, ISectionDataValue)

            ' The connection is opened without a transaction, and the loaders built with args
            ' below run on it through args.Connection.
            Dim dao As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
            Using myConnMgr As Root.DAOCore.IConnectionManager = dao.CreateConnectionManager(Root.DAOCore.ConnectionInitializationBehavior.OpenWithNoTransaction)
                Dim args As New Root.DAOCore.DAODataCommand.ArgsBaseDataCommand()
                args.Connection = myConnMgr
                ' One listing loader is reused for every directory lookup in all three passes and
                ' is disposed only after the last pass.
                Using myOldListingLoader As New OldSet.CombinedPropertiesFromListingLoader(args)
                    ' Unlike the loaders built with args, this loader is created without them.
                    Using cmdByExtensionChargeLoader As New DAOCore.Billing.BilledHistoryCallChargeByExtensionLoader
                        Dim dtCallChargesByExtensionTable As DataTable
                        ' The loader is cast to its generic DataLoaderByGUID base to load every
                        ' call charge row for the current billed history.
                        dtCallChargesByExtensionTable = CType(cmdByExtensionChargeLoader, Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of CAIRS.Common.Schema.BilledAssignmentCallsByExtension)).LoadTable(BilledHistoryGuid)
                        Dim helpBillExtensionCalls As New Common.Helpers.Billing.HistoryByExtension(CType(cmdByExtensionChargeLoader, Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of CAIRS.Common.Schema.BilledAssignmentCallsByExtension)).Sch, dtCallChargesByExtensionTable)
                        For Each row As DataRow In dtCallChargesByExtensionTable.Rows
                            ' The helper reads its properties from CurrentRow, so it must be
                            ' pointed at each row before DirectoryNumber or Cost is read.
                            helpBillExtensionCalls.CurrentRow = row

                            ' Call charges are always keyed as Number items, so a later one-time
                            ' or recurring charge on a Number assignment with the same name lands
                            ' in this entry.
                            Dim key As String = KeyByConfiguredItemName(helpBillExtensionCalls.DirectoryNumber, DTO.Table.BilledAssignment.ItemType.Number)
                            Dim myValues As ISectionDataValue = New SectionDataValue(Me)
                            ' Add, unlike GetNewOrExistingSectionValues, throws if the key already
                            ' exists. Each directory number may appear only once in this table,
                            ' and this pass must run before the one-time and recurring passes,
                            ' which may already have created a Number entry.
                            dictAssignmentValues.Add(key, myValues)

                            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number, helpBillExtensionCalls.DirectoryNumber)
                            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type, New AssignmentTypeValue(DTO.Table.BilledAssignment.ItemType.Number))
                            ' The call cost is stored once rather than accumulated, because each
                            ' directory number has a single row here.
                            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Call_Charges_By_Report_Separation, New CurrencyValue(helpBillExtensionCalls.Cost, CurrencySymbol))
                            ' The entry's type was just set to Number, so the type check inside
                            ' SetDirectoryFieldValues passes and the listing is looked up by this
                            ' number.
                            SetDirectoryFieldValues(helpBillExtensionCalls.DirectoryNumber, myValues, myOldListingLoader)
                        Next
                    End Using
                    ' One assignment loader and one helper serve every charge row in both passes
                    ' that follow. For each row the helper's Table is replaced with the single
                    ' assignment that row refers to.
                    Using cmdAssnItemLoader As New Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of CAIRS.Common.Schema.BilledAssignment)
                        Dim helpBillAssn As New Common.Helpers.Table.BilledAssignment.Main(CType(cmdAssnItemLoader, Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of CAIRS.Common.Schema.BilledAssignment)).Sch, Nothing)
                        ' Maps a billed assignment item GUID to its billed assignment GUID, which
                        ' is what cmdAssnItemLoader loads by.
                        Using cmdAssnGuidLoader As New DAOCore.Billing.BilledAssnItemLoadBilledAssnGuid(args)
                            Using cmdOneTimeChargeLoader As New DAOCore.Billing.BilledHistoryOneTimeChargeLoader(args)
                                Dim dtOneTimeCharges As DataTable
                                ' Loads every one-time charge row billed under the current
                                ' history.
                                dtOneTimeCharges = CType(cmdOneTimeChargeLoader, Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of CAIRS.Common.Schema.EquipmentServiceBilledOneTime)).LoadTable(BilledHistoryGuid)
                                Dim helpRates As New Common.Helpers.Billing.BilledHistoryOneTime(CType(cmdOneTimeChargeLoader, Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of CAIRS.Common.Schema.EquipmentServiceBilledOneTime)).Sch, dtOneTimeCharges)
                                For Each row As DataRow In dtOneTimeCharges.Rows
                                    helpRates.CurrentRow = row

                                    ' Each charge row costs two further loads, first the
                                    ' assignment GUID and then the assignment row, before its name
                                    ' and type are known.
                                    Dim assnItemGuid As Guid = cmdAssnGuidLoader.LoadBilledAssnGuid(helpRates.Values.BilledAssignmentItemGUID)
                                    helpBillAssn.Table = cmdAssnItemLoader.LoadTable(assnItemGuid)
                                    ' Name and type are read from the first row of the table just
                                    ' loaded for this charge.
                                    helpBillAssn.SetCurrentRowToFirstRow(True)

                                    Dim assignmentName As String = helpBillAssn.Values.AssignmentName
                                    Dim key As String = KeyByConfiguredItemName(assignmentName, helpBillAssn.Values.AssignmentType)
                                    ' Several charges on the same item share one entry. For
                                    ' example, two one-time rows on the same assignment, of 10.00
                                    ' and 5.00, end with a one-time total of 15.00.
                                    Dim myValues As ISectionDataValue = GetNewOrExistingSectionValues(key, dictAssignmentValues)

                                    ' Rewriting name and type is harmless for an existing entry,
                                    ' because both are part of the key and so are already the same
                                    ' values.
                                    myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number, assignmentName)
                                    myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type, New AssignmentTypeValue(helpBillAssn.Values.AssignmentType))

                                    Dim field As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField = DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_One_Time_Charges_By_Report_Separation
                                    ' Adds to the running one-time total, or starts it at this
                                    ' charge if this is the item's first one-time row.
                                    UpdateCurrencyValue(field, myValues, helpRates.Values.OneTimeCharge)
                                    ' Only SetMain and Number items look up listing details.
                                    ' SetDirectoryFieldValues returns immediately once an entry
                                    ' already has them, so each entry is looked up at most once.
                                    If ShouldLoadDirectoryFieldsForType(helpBillAssn.Values.AssignmentType) Then
                                        SetDirectoryFieldValues(assignmentName, myValues, myOldListingLoader)
                                    End If
                                Next
                            End Using
                            ' The same per-row steps as the one-time pass, but for recurring
                            ' charges. Here dtOneTimeCharges holds the recurring charge rows.
                            Using cmdRecurringChargeLoader As New DAOCore.Billing.BilledHistoryRecurringChargeLoader(args)
                                Dim dtOneTimeCharges As DataTable
                                dtOneTimeCharges = CType(cmdRecurringChargeLoader, Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of CAIRS.Common.Schema.EquipmentServiceBilledRecurring)).LoadTable(BilledHistoryGuid)
                                Dim helpRates As New Common.Helpers.Billing.BilledHistoryRecurring(CType(cmdRecurringChargeLoader, Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of CAIRS.Common.Schema.EquipmentServiceBilledRecurring)).Sch, dtOneTimeCharges)
                                For Each row As DataRow In dtOneTimeCharges.Rows
                                    helpRates.CurrentRow = row

                                    Dim assnItemGuid As Guid = cmdAssnGuidLoader.LoadBilledAssnGuid(helpRates.Values.BilledAssignmentItemGUID)
                                    helpBillAssn.Table = cmdAssnItemLoader.LoadTable(assnItemGuid)
                                    helpBillAssn.SetCurrentRowToFirstRow(True)

                                    Dim assignmentName As String = helpBillAssn.Values.AssignmentName
                                    Dim key As String = KeyByConfiguredItemName(assignmentName, helpBillAssn.Values.AssignmentType)
                                    Dim myValues As ISectionDataValue = GetNewOrExistingSectionValues(key, dictAssignmentValues)

                                    myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number, assignmentName)
                                    myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type, New AssignmentTypeValue(helpBillAssn.Values.AssignmentType))

                                    Dim field As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField = DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Recurring_Charges_By_Report_Separation
                                    ' Adds to the entry's running recurring total, creating it at
                                    ' this charge's value if it is absent.
                                    UpdateCurrencyValue(field, myValues, helpRates.Values.RecurringCharge)
                                    If ShouldLoadDirectoryFieldsForType(helpBillAssn.Values.AssignmentType) Then
                                        SetDirectoryFieldValues(assignmentName, myValues, myOldListingLoader)
                                    End If
                                Next
                            End Using
                        End Using
                    End Using
                End Using
            End Using

            Dim lstSections As New List(Of ISectionDataValue)

            ' A SortedDictionary enumerates in key order, so sections come out sorted by name and
            ' then by the item type's byte value.
            For Each entry As KeyValuePair(Of String, ISectionDataValue) In dictAssignmentValues
                ' Totals are computed only after all three passes, because any pass may still add
                ' to an entry's charges.
                UpdateTotalCost(entry.Value)
                lstSections.Add(entry.Value)
            Next

            ' With an empty billed history GUID, one blank value set is appended after any real
            ' entries. That blank set has no Configured_Item_Type, so ShouldAddCalls rejects it.
            If BilledHistoryGuid = Guid.Empty Then
                lstSections.Add(New SectionDataValue(Me))
            End If

            Return lstSections
        End Function

        ''' <summary>
        ''' Ensures all four charge fields exist on an entry and sets the grand total to the sum of
        ''' the three category totals. Adding 0 through UpdateCurrencyValue creates any missing
        ''' category as zero without changing existing ones. For example, one-time 10.00, recurring
        ''' 25.50 and no call charges gives a call field of 0 and a total of 35.50.
        ''' </summary>
        Private Sub UpdateTotalCost(ByVal myValues As ISectionDataValue)
            Dim cost As CurrencyValue = UpdateCurrencyValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_One_Time_Charges_By_Report_Separation, myValues, 0)
            Dim recurring As CurrencyValue = UpdateCurrencyValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Recurring_Charges_By_Report_Separation, myValues, 0)
            Dim feature As CurrencyValue = UpdateCurrencyValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Call_Charges_By_Report_Separation, myValues, 0)

            Dim total As CurrencyValue = UpdateCurrencyValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Total_Charges_By_Report_Separation, myValues, 0)
            ' The total is assigned, not added, so any earlier total value on the entry is
            ' replaced by the fresh sum.
            total.Value = cost.Value + recurring.Value + feature.Value
        End Sub

        ''' <summary>
        ''' Adds newCost to the currency field named by element and returns that field. If the field
        ''' is absent, it is created with newCost and the current currency symbol. Passing 0 is how
        ''' callers make sure a field exists and read it.
        ''' </summary>
        Private Function UpdateCurrencyValue(ByVal element As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField, ByVal myValues As ISectionDataValue, ByVal newCost As Decimal) As CurrencyValue
            Dim myCurrency As CurrencyValue

            If myValues.ContainsValue(element) Then
                ' The stored value must be a CurrencyValue, or the cast throws. The existing
                ' object's Value is increased, not replaced.
                myCurrency = CType(myValues.GetValue(element), CurrencyValue)
                myCurrency.Value += newCost
            Else
                myCurrency = New CurrencyValue(newCost, CurrencySymbol)
                myValues.SetValue(element, myCurrency)
            End If

            Return myCurrency
        End Function

        ''' <summary>
        ''' Copies listing details, such as organization, job description, office symbol, personnel,
        ''' building and site, onto an entry by looking up the number stored in its
        ''' Configured_Item_Name_Or_Number field. It skips entries that already have details,
        ''' entries that are not SetMain or Number items and entries with an empty number.
        ''' </summary>
        Private Sub SetDirectoryFieldValues(ByVal directoryNumber As String, ByVal myValues As ISectionDataValue, ByVal setLookup As OldSet.CombinedPropertiesFromListingLoader)
            ' Directory_Job_Description is the marker that details were already loaded. It
            ' prevents a repeated lookup when later charge rows hit the same entry.
            If myValues.ContainsValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Job_Description) Then
                Return
            End If

            Dim assnTypeVal As AssignmentTypeValue = TryCast(myValues.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type), AssignmentTypeValue)
            ' The entry's type must be set before this call. Otherwise TryCast yields Nothing and
            ' no details are loaded.
            If assnTypeVal Is Nothing OrElse ShouldLoadDirectoryFieldsForType(assnTypeVal.Value) = False Then
                Return
            End If

            ' The lookup number comes from the entry itself rather than the directoryNumber
            ' argument. ObjectToCStr turns the stored value into a string for the empty check.
            Dim directoryNum As String = StringManip.ObjectToCStr(myValues.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number))
            If directoryNum = String.Empty Then
                Return
            End If
            ' LoadByNumber positions the listing loader on this number, and the property reads
            ' below take their values from that result.
            setLookup.LoadByNumber(directoryNum)

            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Organization_Name, setLookup.OrgName)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Organization_Path, setLookup.OrgPath)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Job_Description, setLookup.JobDescription)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Office_Symbol, setLookup.OfficeSymbol)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Personnel, setLookup.Personnel)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Building_Name, setLookup.BuildingName)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Directory_Building_Name, setLookup.DirectoryBuildingName)
            myValues.SetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Directory_Site_Name, setLookup.SiteName)
        End Sub

        ''' <summary>
        ''' Only SetMain and Number items carry listing details. Every other assignment type gets
        ''' charges and totals but no directory fields.
        ''' </summary>
        Private Function ShouldLoadDirectoryFieldsForType(ByVal assnType As DTO.Table.BilledAssignment.ItemType) As Boolean
            Select Case assnType
                Case DTO.Table.BilledAssignment.ItemType.SetMain, DTO.Table.BilledAssignment.ItemType.Number
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns the entry for key, creating and storing an empty one on first use. This lets the
        ''' one-time and recurring passes add to entries made by earlier passes or rows without
        ''' throwing on duplicates.
        ''' </summary>
        Private Function GetNewOrExistingSectionValues(ByVal key As String, ByVal dictExtensionValues As SortedDictionary(Of String, ISectionDataValue)) As ISectionDataValue
            Dim myValues As ISectionDataValue = Nothing

            If dictExtensionValues.TryGetValue(key, myValues) = False Then
                myValues = New SectionDataValue(Me)
                dictExtensionValues.Add(key, myValues)
            End If

            Return myValues
        End Function

        ''' <summary>
        ''' Combines an item's name with its type, so one name used by two types keeps two entries.
        ''' The key is the name, a colon, then the type's value as a Byte in decimal text; for
        ''' example, "4100" with a type whose Byte value is b gives "4100:b".
        ''' </summary>
        Private Function KeyByConfiguredItemName(ByVal nameOrNumber As String, ByVal assnType As DTO.Table.BilledAssignment.ItemType) As String
            Return nameOrNumber & ":" & CType(assnType, Byte).ToString()
        End Function

        ''' <summary>
        ''' Disposes each of the 21 commands, all seven trios, and sets each field to Nothing so a
        ''' repeated dispose finds nothing left to release.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdCallDetailByExtension)
            m_CmdCallDetailByExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdOneTimeByExtension)
            m_CmdOneTimeByExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdRecurringByExtension)
            m_CmdRecurringByExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdCallDetailByTypeForExtension)
            m_CmdCallDetailByTypeForExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseCallDetailByExtension)
            m_cmdReimburseCallDetailByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseOneTimeByExtension)
            m_cmdReimburseOneTimeByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseRecurringByExtension)
            m_cmdReimburseRecurringByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseCallDetailByTypeForExtension)
            m_cmdReimburseCallDetailByTypeForExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCallDetailByExtension)
            m_cmdNonReimburseCallDetailByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseOneTimeByExtension)
            m_cmdNonReimburseOneTimeByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseRecurringByExtension)
            m_cmdNonReimburseRecurringByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCallDetailByTypeForExtension)
            m_cmdNonReimburseCallDetailByTypeForExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdCallSummaryByTypeForExtension)
            m_CmdCallSummaryByTypeForExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseCallSummaryByTypeForExtension)
            m_cmdReimburseCallSummaryByTypeForExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseCallSummaryByTypeForExtension)
            m_cmdNonReimburseCallSummaryByTypeForExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdRecurringSummaryByExtension)
            m_CmdRecurringSummaryByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseRecurringSummaryByExtension)
            m_cmdReimburseRecurringSummaryByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseRecurringSummaryByExtension)
            m_cmdNonReimburseRecurringSummaryByExtension = Nothing

            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_CmdOneTimeSummaryByExtension)
            m_CmdOneTimeSummaryByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdReimburseOneTimeSummaryByExtension)
            m_cmdReimburseOneTimeSummaryByExtension = Nothing
            Global.Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdNonReimburseOneTimeSummaryByExtension)
            m_cmdNonReimburseOneTimeSummaryByExtension = Nothing
        End Sub

#Region "Service/Usoc Overrides"
        ''' <summary>
        ''' Call sections apply only to entries whose Configured_Item_Type is Number, which is the
        ''' type the call-charge pass assigns. Entries with no type, such as the blank one added for
        ''' an empty billed history, and all other assignment types are refused.
        ''' </summary>
        Private Function ShouldAddCalls(ByVal args As ArgsReportSection) As Boolean
            Dim assnTypeVal As AssignmentTypeValue = TryCast(args.SectionValue.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Type), AssignmentTypeValue)
            If assnTypeVal Is Nothing Then
                Return False
            End If
            If assnTypeVal.Value <> DTO.Table.BilledAssignment.ItemType.Number Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Adds the call detail section through the base only for Number entries; for any other
        ''' entry it adds nothing.
        ''' </summary>
        Public Overrides Sub AddCallDetailSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            If ShouldAddCalls(args) = False Then
                Return
            End If
            MyBase.AddCallDetailSection(args, myElement, p_chargeType)
        End Sub

        ''' <summary>
        ''' Same Number-only check as AddCallDetailSection, applied to the call-detail-by-type
        ''' section.
        ''' </summary>
        Public Overrides Sub AddCallDetailByTypeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            If ShouldAddCalls(args) = False Then
                Return
            End If
            MyBase.AddCallDetailByTypeSection(args, myElement, p_chargeType)
        End Sub
#End Region

#Region "8. Call Detail By Type Command"

        ''' <summary>
        ''' Creates the call-detail-by-type trio, which shares HelpBillHistory and the currency
        ''' symbol like the other trios.
        ''' </summary>
        Private Sub InitCommands_CallDetailByTypeForExtension()
            m_CmdCallDetailByTypeForExtension = New CmdCallDetailByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseCallDetailByTypeForExtension = New CmdCallDetailByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseCallDetailByTypeForExtension = New CmdCallDetailByTypeForExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping, returning the call detail by type commands.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderCallDetailsByType(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdCallDetailByTypeForExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseCallDetailByTypeForExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseCallDetailByTypeForExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property

#End Region

#Region "9. Recurring Summary By Item Section builder for Extension"
        ''' <summary>
        ''' Creates the recurring-summary-by-item trio, one command for each charge type option.
        ''' </summary>
        Private Sub InitCommands_RecurringSummaryByItemForExtension()
            m_CmdRecurringSummaryByExtension = New CmdRecurringSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseRecurringSummaryByExtension = New CmdRecurringSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseRecurringSummaryByExtension = New CmdRecurringSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping, returning the recurring summary by item commands.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderRecurringSummaryByItemCharges(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdRecurringSummaryByExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseRecurringSummaryByExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseRecurringSummaryByExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property
#End Region

#Region "OneTime Summary By Item Section builder for Extension"
        ''' <summary>
        ''' Creates the one-time-summary-by-item trio, one command for each charge type option.
        ''' </summary>
        Private Sub InitCommands_OneTimeSummaryByItemForExtension()
            m_CmdOneTimeSummaryByExtension = New CmdOneTimeSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.All_Charges, CurrencySymbol)
            m_cmdReimburseOneTimeSummaryByExtension = New CmdOneTimeSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.Reimbursable_Only, CurrencySymbol)
            m_cmdNonReimburseOneTimeSummaryByExtension = New CmdOneTimeSummaryByItemForExtension(HelpBillHistory, ChargeTypeIncludeOption.NonReimbursable_Only, CurrencySymbol)
        End Sub

        ''' <summary>
        ''' Same three-way mapping, returning the one-time summary by item commands. An unsupported
        ''' option throws, as in the other builder properties.
        ''' </summary>
        Protected Overrides ReadOnly Property SectionBuilderOneTimeSummaryByItemCharges(ByVal p_chargeType As ChargeTypeIncludeOption) As ISectionBuilder
            Get
                Select Case p_chargeType
                    Case ChargeTypeIncludeOption.All_Charges
                        Return m_CmdOneTimeSummaryByExtension
                    Case ChargeTypeIncludeOption.Reimbursable_Only
                        Return m_cmdReimburseOneTimeSummaryByExtension
                    Case ChargeTypeIncludeOption.NonReimbursable_Only
                        Return m_cmdNonReimburseOneTimeSummaryByExtension
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(p_chargeType.ToString())
                End Select
            End Get
        End Property
#End Region

    End Class

End Namespace
