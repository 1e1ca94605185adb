' Defines the SchemaDatabaseChanges table, whose columns pair a database table and field name with
' a schema table and field name, an action code, a description code, a length, a date and two type
' names. The nested enumerations give the numeric codes behind the two Integer code columns. It
' also holds a fixed catalogue of tables and views that were deleted or renamed. Column
' definitions are built lazily: DataFields creates the collection on first read, and the default
' indexer and Fn look columns up in it by the Fields member's name. GetChangedTablesAndViews
' builds a fresh dictionary on each call through DeleteTable, DeleteView and RenameTable, which
' all pass through one helper keyed on the old name.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    ''' <summary>
    '''Use a database insert statement to add this table to the database:
    '''Insert Schema Definition.sql
    ''' </summary>
    Public Class DataChange
        Implements IClsDataDefinition

        ''' <summary>
        ''' The first seven members have explicit values 0 through 6, and the rest number on from
        ''' there by position: Delete_Table is 7, Rename_Table 8, Delete_View 9, AddField 10,
        ''' UpdateIndex 11 and ChangeIndex 12. Inserting or reordering a member before the end
        ''' shifts those numbers. That matters wherever the integer is kept, such as the Integer
        ''' System_Defined_Action column defined in GetFields.
        ''' </summary>
        Public Enum SystemActions
            No_Action = 0
            Rename = 1
            Delete = 2
            Perform_User_Defined_Action = 3
            Manual_Change_Needed = 4
            Alter_Field_Partial = 5
            Alter_Field_Full = 6
            Delete_Table
            Rename_Table
            Delete_View
            AddField
            UpdateIndex
            ChangeIndex
        End Enum

#Region "Variables"
        ''' <summary>
        ''' Each member's name is also its column name. GetFields builds every column from
        ''' Fields.X.ToString, and DBFieldItem looks columns up by the same string, so the
        ''' enumeration and GetFields must stay in step. A member added here without a matching Add
        ''' in GetFields has no column to be found under its name.
        ''' </summary>
        Public Enum Fields
            Database_Table_Name
            Schema_Table_Name
            Database_Field_Name
            Schema_Field_Name
            ''' <summary>
            ''' GetFields declares this column as Integer, the same type that underlies
            ''' SystemActions.
            ''' </summary>
            System_Defined_Action
            ''' <summary>
            ''' The nested Description enumeration is a separate type with the same name. Inside
            ''' this class, Fields.Description names the column, while Description alone names the
            ''' enumeration.
            ''' </summary>
            Description
            Length_In_Schema
            Change_Date
            SQL_Type
            Schema_Type
        End Enum

        ''' <summary>
        ''' None of these members has an explicit value, so they number from 0 in declaration order.
        ''' Extra_Table_In_Database is 0, Data_Field_Should_Be_Required 4,
        ''' Database_Field_Length_Too_Short 5 and Field_Deleted_In_Schema 9. Adding a member
        ''' anywhere but the end renumbers every member after it.
        ''' </summary>
        Public Enum Description
            Extra_Table_In_Database
            Extra_Field_In_Database
            Data_Type_Mismatch
            Data_Field_Should_Be_Optional
            Data_Field_Should_Be_Required

            ''' <summary>
            ''' When this error occurs, the highest action level is Perform User Defined Action
            ''' </summary>
            Database_Field_Length_Too_Short

            ''' <summary>
            ''' Occurs when a required field was deleted from the schema
            ''' </summary>
            Missing_Required_Field_In_Schema

            ''' <summary>
            ''' Occurs when a table was created in the schema, but it was not added to the database
            ''' </summary>
            Missing_Required_Field_In_Database

            ''' <summary>
            ''' Occurs when a field is renamed in the schema
            ''' </summary>
            Renamed_Field_In_Schema

            ''' <summary>
            ''' A field was deleted from the schema
            ''' </summary>
            Field_Deleted_In_Schema
            ''' <summary>
            ''' Follows Field_Deleted_In_Schema, so this takes the value 10, and
            ''' Renamed_Table_In_Schema below takes 11.
            ''' </summary>
            Extra_View_In_Database
            Renamed_Table_In_Schema
        End Enum


        ''' <summary>
        ''' Cache of the column definitions. It stays Nothing until DataFields is first read, and
        ''' after that the same collection is returned for the life of the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returned by TableOrViewName, given as the owning table of every column built in
        ''' GetFields, and used by Fn as the prefix when IncludeTableInName is True.
        ''' </summary>
        Public Const TblName = "SchemaDatabaseChanges"

#End Region

#Region "Properties"
        ''' <summary>
        ''' Creates a new properties object on every call and adds "Maintenance" to its ActionClass.
        ''' Nothing is cached, so each caller receives its own object.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim properties As New Meta.DBSchema.MetaSchemaProperties
            properties.ActionClass.Add("Maintenance")
            Return properties
        End Function

        Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' Returns the constant, so every instance reports the same table name.
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Creates a new collection and stores it in m_DbFields before adding anything, so each
        ''' call replaces whatever collection was built earlier. The ten columns are added in the
        ''' order of the Fields enumeration. Each one passes this table's name, a name taken from
        ''' Fields, a Boolean, a .NET type, and arguments after the type that are identical for
        ''' every column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The third argument is True only here and for System_Defined_Action; every other
            ' column passes False.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Database_Table_Name.ToString, True, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Schema_Table_Name.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Database_Field_Name.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Schema_Field_Name.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Integer, matching the type that underlies SystemActions.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.System_Defined_Action.ToString, True, GetType(Integer), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Declared Integer, the type that underlies the Description enumeration, rather than a
            ' text type as the column name might suggest.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Description.ToString, False, GetType(Integer), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Length_In_Schema.ToString, False, GetType(Integer), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Change_Date is the only DateTime column. The rest are String, except
            ' System_Defined_Action, Description and Length_In_Schema, which are Integer.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Change_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.SQL_Type.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Schema_Type.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy accessor. The collection is built on the first read and reused afterwards, so the
        ''' default indexer, Fn and outside callers all share one DBFieldCollection instance.
        ''' </summary>
        Public ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    ' GetFields has already stored the collection in m_DbFields, so this
                    ' assignment writes the same reference again.
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Default indexer, so an instance can be indexed directly, as in item(Fields.Change_Date).
        ''' It turns the enum member into its name, here "Change_Date", and looks that string up in
        ''' DataFields. Reading DataFields also triggers the lazy build on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Produces the column's PermName, optionally qualified with the table. For example,
        ''' Fn(Fields.Change_Date, True) gives "SchemaDatabaseChanges." followed by that column's
        ''' PermName, while the default False gives the PermName alone.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                           Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retString As String
                ' Goes through the default indexer, so the lookup uses the enum member's name;
                ' PermName is only read from the DBField that lookup returns.
                retString = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    ' The prefix is TblName joined with a single period, with no quoting or
                    ' bracketing added.
                    retString = TableOrViewName & "." & retString
                End If
                Return retString
            End Get
        End Property
#End Region

#Region "Functions"


        ''' <summary>
        ''' Each call creates a new dictionary and fills it from the fixed entries below; nothing is
        ''' cached between calls. Every entry is keyed by its item's OldTableName. Lookups therefore
        ''' go by the old name, and the order of the calls, which does not follow their dates, does
        ''' not change the contents.
        ''' </summary>
        Public Function GetChangedTablesAndViews() As Dictionary(Of String, Utility.ChangeSchemaItem)
            ' Uses the default String comparer, which is case-sensitive, so lookups must use
            ' exactly the casing written in these calls.
            Dim dictChanges As New Dictionary(Of String, Utility.ChangeSchemaItem)


            ' Views, deleted tables and renames all go into this one dictionary. A second entry
            ' with a key already present makes Dictionary.Add throw ArgumentException, which ends
            ' the whole method without returning a dictionary.
            DeleteView(dictChanges, "TwoCellTableUninonView", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "SwitchSyncNSetDeviceButtonList", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "PortsBySet", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "UserListForSchedule", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "SwitchLineClassCodeData", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "AccountBalanceWithCondition", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "PortAvailable_Unreserved", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "BillingAccountFundListSummary", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "FiberGroupPathRange", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "UF_View_1", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "SwitchSyncNSetDeviceFeatList", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "BillableCostList", New DateTime(2010, 11, 2))
            DeleteView(dictChanges, "UserByPrimaryProfile", New DateTime(2010, 11, 4))
            DeleteView(dictChanges, "CallRecordByMostCalledNumbers", New DateTime(2010, 11, 4))
            DeleteView(dictChanges, "Interface911List", New DateTime(2011, 9, 2))
            ' Each view deletion carries its own date into the item alongside the name, so views
            ' removed at different times can sit in one list.
            DeleteView(dictChanges, "ConferenceCallParticipantView", New DateTime(2014, 11, 5))

            ' Table deletions come from ChangeSchemaItem.DeletedTable, while the views above come
            ' from DeletedView, but both kinds share the same key space.
            DeleteTable(dictChanges, "CallType", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "SwitchScriptAssocation", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "WorkFlowFieldDefinition", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "tbl_payment", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportTemplateColumns", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "WorkBasket", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportTemplateCallTypes", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "WorkBasketFields", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "WorkBasketDataComponents", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCE_RateTables", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCE_RateTableDialRateZoneAssoc", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCECollectionLocation", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCEDuplicateCollectionCheck", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCEPatternCollection", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportProjectFileRow", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "ConnectionPathChannel", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "UCEPattern", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportProjectFileRowEquipment", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "ConnectionFiberGroup", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "ConnectionFiberAssoc", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "BilledAssignmentDeviceAssoc", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "BilledAssignmentCallCharge", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportProjectCallRecordMissedRow", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "VendorMediaImportProjectChargeMissedRow", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "BillingCycleLog", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "BillingCycleLogDetail", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "DeviceMain", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "DeviceType", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "DeviceVisibleFieldsByType", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "DeviceFileAttachments", New DateTime(2010, 11, 2))
            DeleteTable(dictChanges, "PaymentOverageAssoc", New DateTime(2010, 11, 4))

            RenameTable(dictChanges, "Switch_HuntGroup", "SwitchHuntGroupHiPath", New DateTime(2010, 11, 2))
            RenameTable(dictChanges, "Switch_HuntGroupMember", "SwitchHuntGroupMemberHiPath", New DateTime(2010, 11, 2))
            RenameTable(dictChanges, "Switch_HuntGroupMemberDataSync", "SwitchHuntGroupMemberDataSyncHiPath", New DateTime(2010, 11, 2))
            ' Only the old name becomes the key. This entry is found by looking up
            ' "ConferenceCallParticipantDetail"; looking up "ConferenceCallParticipantAssignment"
            ' finds nothing.
            RenameTable(dictChanges, "ConferenceCallParticipantDetail", "ConferenceCallParticipantAssignment", New DateTime(2011, 1, 11))

            DeleteTable(dictChanges, "AssignmentOrganizationAssoc", New DateTime(2011, 3, 21))
            DeleteTable(dictChanges, "AssignmentBillItemAssociation", New DateTime(2011, 3, 21))

            RenameTable(dictChanges, "BillingReportConfigurationMain", "ReportConfigurationMain", New DateTime(2011, 6, 3))

            DeleteView(dictChanges, "SetMainSubscriber", New DateTime(2011, 8, 30))

            DeleteView(dictChanges, "PortalBalanceCurrent", New DateTime(2011, 11, 2))
            DeleteView(dictChanges, "PortalCombinedCharges", New DateTime(2011, 11, 2))
            DeleteView(dictChanges, "PortalLastBalance", New DateTime(2011, 11, 2))

            DeleteView(dictChanges, "AssignmentByDirectoryNumberAndSwitch", New DateTime(2011, 11, 4))

            DeleteView(dictChanges, "AccountDirectoryAndBalance", New DateTime(2011, 11, 7))
            DeleteView(dictChanges, "BillingAccountListDetail", New DateTime(2011, 11, 7))
            DeleteView(dictChanges, "AccountBalanceComplete", New DateTime(2011, 11, 7))
            DeleteView(dictChanges, "DirectoryLineAccountType", New DateTime(2011, 11, 7))
            DeleteView(dictChanges, "AccountStatusPendingByNumber", New DateTime(2011, 11, 7))
            DeleteView(dictChanges, "SetManagementWithLCC", New DateTime(2011, 11, 7))

            DeleteView(dictChanges, "BilledAssignGetAcctFromParent", New DateTime(2011, 12, 5))
            DeleteView(dictChanges, "BilledAssignGetAcctForCellPhone", New DateTime(2011, 12, 5))

            DeleteTable(dictChanges, "BilledAssignmentDirLineAssoc", New DateTime(2012, 1, 25))

            DeleteView(dictChanges, "MissingUnbilledExtensions", New DateTime(2012, 4, 17))
            DeleteView(dictChanges, "PortalChargesRecurring", New DateTime(2012, 4, 17))
            DeleteView(dictChanges, "PortalChargesOneTime", New DateTime(2012, 4, 17))

            DeleteView(dictChanges, "DirectorySimpleListWithoutAccount", New DateTime(2012, 5, 1))

            ' The WorkTicket tables and their list views are removed together. Tables and views
            ' use different helpers, yet a view could not reuse the name of a table listed here.
            DeleteTable(dictChanges, "WorkTicket", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketWorkCenterAssoc", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketNote", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketField", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketFieldPosition", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketDataComponent", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketDataComponentPosition", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketLogTime", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketRelatedRecords", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketAssignedUser", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketSeverity", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketCustomStatus", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketCategory", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketGroup", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketGroupAllowedUsers", New DateTime(2013, 4, 24))
            DeleteTable(dictChanges, "WorkTicketGroupAssoc", New DateTime(2013, 4, 24))
            DeleteView(dictChanges, "WorkTicketList", New DateTime(2013, 4, 24))
            DeleteView(dictChanges, "WorkTicketNoteList", New DateTime(2013, 4, 24))
            DeleteView(dictChanges, "WorkTicketGroupAssocList", New DateTime(2013, 4, 24))
            DeleteView(dictChanges, "WorkTicketListEditByGroup", New DateTime(2013, 4, 24))

            DeleteView(dictChanges, "ProfileListBySite", New DateTime(2013, 4, 24))
            DeleteView(dictChanges, "TollTicketMainList", New DateTime(2013, 6, 7))

            ' The payment distribution tables are recorded through DeleteTable and the views over
            ' them through DeleteView, so each item comes from the factory for its kind of object.
            DeleteTable(dictChanges, "PaymentDistribution", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "PaymentDistributionPaymentAssc", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "PaymentDistributionPaymentDeposit", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "DistributionAccount", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "DistributionTypeOfServiceAssoc", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "PaymentOneTimeChargeAssoc", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "PaymentRecurringChargeAssoc", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "PaymentCallTypeAssoc", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionTotalByPayment", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionsByPayment", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionTypeOfServicePriority", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionTotalOneTimeCharge", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionTotalRecurringCharge", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "DistributionTotalCallTypeCharge", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDepositByDistribution", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDetailOneTimeChargeAssoc", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDetailRecurringChargeAssoc", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDetailCallChargeAssoc", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDetailCombinedChargeAssoc", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentSummaryByDistribution", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "PaymentDistributionAppliedPayments", New DateTime(2013, 8, 8))


            DeleteTable(dictChanges, "MediaImportTemplate", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "MediaImportTemplateColumnMap", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "MediaImportCallTypeMap", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "MediaImportProject", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "MediaImportHistory", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "OneTimeImportMissed", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "ComparisonSummary", New DateTime(2013, 8, 8))
            DeleteTable(dictChanges, "DisputableRecords", New DateTime(2013, 8, 8))
            DeleteView(dictChanges, "MediaImportPrjList", New DateTime(2013, 8, 8))

            DeleteView(dictChanges, "Interface911CSVFormatList", New DateTime(2014, 7, 28))
            DeleteView(dictChanges, "Interface911NENAFormatList", New DateTime(2014, 7, 28))

            DeleteTable(dictChanges, "BilledAssignmentCiscoPhoneAssoc", New DateTime(2014, 3, 3))

            RenameTable(dictChanges, "BillingCyclePeriod", "BillingPeriod", New DateTime(2014, 4, 3))
            RenameTable(dictChanges, "BillingCyclePeriodAggregate", "BillingPeriodAggregate", New DateTime(2014, 4, 3))
            ' This key differs from the "BillingPeriodTransferAdjustment" entry below only by
            ' "Cycle", so both can be recorded without colliding.
            DeleteTable(dictChanges, "BillingCyclePeriodCostTransfer", New DateTime(2014, 4, 3))
            DeleteTable(dictChanges, "BillingCyclePeriodTransferAdjustment", New DateTime(2014, 4, 3))
            RenameTable(dictChanges, "BillingCyclePeriodFB60", "BillingPeriodFB60", New DateTime(2014, 4, 3))

            DeleteTable(dictChanges, "BillingPeriodTransferAdjustment", New DateTime(2014, 5, 30))

            DeleteTable(dictChanges, "BillingCustomerCodeAccountAssoc", New DateTime(2015, 2, 12))

            DeleteTable(dictChanges, "SwitchSyncCompResults", New DateTime(2015, 10, 14))

            DeleteView(dictChanges, "SwitchSyncLogUpdToInProcess", New DateTime(2015, 11, 24))
            DeleteView(dictChanges, "SwitchSyncLogFailedRequest", New DateTime(2015, 11, 24))
            DeleteView(dictChanges, "SwitchSyncLogReadyForCompare", New DateTime(2015, 11, 24))

            DeleteTable(dictChanges, "RecentWidget", New DateTime(2015, 12, 11))
            DeleteTable(dictChanges, "PinnedWidget", New DateTime(2015, 12, 11))

            DeleteTable(dictChanges, "PassthroughDeviceCurrent", New DateTime(2016, 9, 12))
            DeleteTable(dictChanges, "PassthroughDeviceProposed", New DateTime(2016, 9, 12))
            DeleteTable(dictChanges, "PassthroughDeviceSettingsCurrent", New DateTime(2016, 9, 12))
            DeleteTable(dictChanges, "PassthroughDeviceSettingsProposed", New DateTime(2016, 9, 12))
            DeleteTable(dictChanges, "CallRecordRebilledReference", New DateTime(2016, 11, 2))

            DeleteTable(dictChanges, "VendorInvoiceImportDiscrepancyTransfer", New DateTime(2016, 11, 23))
            DeleteView(dictChanges, "VendorInvoiceDiscrepancyTransferHistorySummary", New DateTime(2016, 11, 23))
            DeleteView(dictChanges, "VendorInvoiceImportCostDiscrepancy", New DateTime(2016, 11, 23))

            DeleteView(dictChanges, "DynamicBillingTransfer", New DateTime(2016, 12, 5))

            DeleteTable(dictChanges, "BillingPeriodTransferReimbursement", New DateTime(2016, 12, 5))
            DeleteTable(dictChanges, "BillingPeriodCostTransfer", New DateTime(2016, 12, 5))

            DeleteTable(dictChanges, "WorkProjectApproval", New DateTime(2017, 4, 24))
            DeleteTable(dictChanges, "WorkProjectApprovalAssoc", New DateTime(2017, 4, 24))
            DeleteView(dictChanges, "WorkPackageApprovalDetailList", New DateTime(2017, 4, 24))
            DeleteView(dictChanges, "WorkProjectTCOApprovalList", New DateTime(2017, 4, 24))
            DeleteView(dictChanges, "WorkProjectTCOApprovalStatus", New DateTime(2017, 4, 24))
            DeleteView(dictChanges, "WorkProjectTCOPendingApprovalSource", New DateTime(2017, 4, 24))

            DeleteView(dictChanges, "OrganizationWithPath", New DateTime(2017, 6, 20))

            DeleteView(dictChanges, "VendorInvoiceCallChargeDetailAll", New DateTime(2017, 9, 29))

            ' Each rename is its own entry keyed by its own old name. A table renamed more than
            ' once would appear as separate entries, never merged into a single chain.
            RenameTable(dictChanges, "VendorInvoiceCallChargeByNumber", "VendorInvoiceImportedCharge", New DateTime(2017, 9, 29))
            RenameTable(dictChanges, "BillingPeriodImportedCallNumberCharges", "BillingPeriodImportedCharges", New DateTime(2017, 9, 29))

            RenameTable(dictChanges, "EmailSendToList", "CustomerCodeEmailSendTo", New DateTime(2018, 7, 2))

            DeleteTable(dictChanges, "CaltetixSetAddress", New DateTime(2018, 7, 31))

            DeleteTable(dictChanges, "StandardDeviceType", New DateTime(2018, 10, 9))
            ' The date here is earlier than its neighbours'; the list is not kept in date order,
            ' and nothing in this method sorts it.
            DeleteTable(dictChanges, "SystemMetadataReportProfileAssoc", New DateTime(2018, 6, 1))
            DeleteTable(dictChanges, "SystemPendingRecord", New DateTime(2018, 10, 29))

            ' Only old names are checked for uniqueness by Add, so two renames could name the same
            ' new table without any error here.
            RenameTable(dictChanges, "SystemRelatedDatabase", "SecondaryDatabase", New DateTime(2019, 4, 26))
            RenameTable(dictChanges, "SystemPendingChange", "SystemPendingEdit", New DateTime(2019, 5, 20))
            RenameTable(dictChanges, "SystemNewRecordChange", "SystemPendingNew", New DateTime(2019, 5, 20))

            DeleteTable(dictChanges, "SystemDataChangeSyncChangeErrorReference", New DateTime(2020, 4, 3))
            DeleteTable(dictChanges, "SystemDataChangeLastSyncVersionStamp", New DateTime(2020, 4, 3))
            DeleteTable(dictChanges, "SwitchSyncRequestPending", New DateTime(2020, 5, 26))
            DeleteTable(dictChanges, "SwitchSyncRequestPendingAssoc", New DateTime(2020, 5, 26))

            DeleteTable(dictChanges, "CiscoAarCallingSearchSpace", New DateTime(2020, 6, 29))
            DeleteTable(dictChanges, "CiscoSubscribeCallingSearchSpace", New DateTime(2020, 6, 29))

            DeleteTable(dictChanges, "StandardSetCALTETIXImportDetail", New DateTime(2020, 7, 14))

            DeleteTable(dictChanges, "SystemMetadataUserRecordLayout", New DateTime(2020, 8, 3))

            RenameTable(dictChanges, "CiscoCtiPhone", "CiscoCtiRoutePoint", New DateTime(2020, 11, 20))

            'Button Features
            RenameTable(dictChanges, "StandardButtonFeature", "StandardFeature", New DateTime(2021, 1, 7))
            ' The two helper calls that follow add their entries to this same dictionary, so a
            ' name listed both there and in this method would collide on Add.
            RenameTable(dictChanges, "StandardButtonFeatureParameter", "StandardFeatureParameter", New DateTime(2021, 1, 7))

            'File Attachments
            DeleteOldFileAttachmentTables(dictChanges)

            'Notes
            DeleteOldNoteTables(dictChanges)

            'equipment/service
            RenameTable(dictChanges, "BillableCost", "EquipmentServiceMain", New DateTime(2021, 11, 2))
            ' These keys are the old names. "BillableCostFileAttachments", deleted in
            ' DeleteOldFileAttachmentTables, is a different key from "BillableCost", so both can
            ' be recorded.
            RenameTable(dictChanges, "BillableCostPricingHistory", "EquipmentServicePricingHistory", New DateTime(2021, 11, 2))
            RenameTable(dictChanges, "BillableCostSetTypeAssoc", "EquipmentServiceSetTypeAssoc", New DateTime(2021, 11, 2))
            RenameTable(dictChanges, "BillableCostType", "EquipmentServiceType", New DateTime(2021, 11, 2))
            RenameTable(dictChanges, "BillableItem", "EquipmentServiceItem", New DateTime(2021, 11, 2))

            DeleteTable(dictChanges, "InventoryMain", New DateTime(2021, 11, 2))

            RenameTable(dictChanges, "BilledAssignmentItem", "EquipmentServiceAssignedItem", New DateTime(2021, 11, 2))
            RenameTable(dictChanges, "BilledAssignmentItemOneTime", "EquipmentServiceBilledOneTime", New DateTime(2021, 11, 2))
            RenameTable(dictChanges, "BilledAssignmentItemRecurring", "EquipmentServiceBilledRecurring", New DateTime(2021, 11, 2))

            ' These view deletions are separate entries. Renaming the tables above does not add or
            ' remove any view entry.
            DeleteView(dictChanges, "BillableCostDropdownDynamic", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostDropdown", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostDynamic", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostFlatList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostFlatListDynamic", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostSummaryList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableCostSummaryListDynamic", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemAssignedList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemAssignedListDynamic", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemAssignedView", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemAssignedViewWithoutSetButton", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemAvailability", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemDropdown", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemGlobalEdit", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemImportLookup", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemLastBilledList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BillableItemRecurringHistory", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BilledAssignmentItemList", New DateTime(2021, 11, 15))
            DeleteView(dictChanges, "BilledAssnItemLastRunByAcct", New DateTime(2021, 11, 15))

            DeleteView(dictChanges, "BillableItemInUse", New DateTime(2021, 12, 2))

            DeleteView(dictChanges, "BilledAssnItemBilledDateByAcct", New DateTime(2021, 12, 2))
            DeleteView(dictChanges, "BilledAssnItemLastBilledByAcct", New DateTime(2021, 12, 2))

            RenameTable(dictChanges, "AvayaUser", "AvayaSipUser", New DateTime(2021, 12, 8))

            DeleteView(dictChanges, "AssignedInvReportBillableItem", New DateTime(2021, 12, 13))
            DeleteView(dictChanges, "AssignedInvReportBilled", New DateTime(2021, 12, 13))

            DeleteTable(dictChanges, "AnalyticReport", New DateTime(2022, 2, 9))

            RenameTable(dictChanges, "MatchPatternAdvancedField", "MatchPatternIndirectField", New DateTime(2022, 10, 25))
            RenameTable(dictChanges, "MatchPatternAdvancedCriteria", "MatchPatternIndirectCriteria", New DateTime(2022, 10, 25))

            ' The caller gets the new dictionary and may change it freely; later calls build their
            ' own.
            Return dictChanges
        End Function

        ''' <summary>
        ''' Adds note and note-category table deletions to the dictionary passed in. It creates no
        ''' dictionary of its own and is called only from GetChangedTablesAndViews, which passes the
        ''' one it is building.
        ''' </summary>
        Private Sub DeleteOldNoteTables(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem))
            DeleteTable(dictChanges, "CellPhoneNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CellPhoneNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "CircuitNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CircuitNoteCategory", New DateTime(2021, 4, 1))

            ' Unlike most of its neighbours, SegmentNotes has no matching category entry.
            DeleteTable(dictChanges, "SegmentNotes", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "HardwareNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "HardwareNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "LandRadioNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "LandRadioNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "AS5300PhoneNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "AS5300PhoneNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "CustomerCodeNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CustomerCodeNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "BillingFundedProgramNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingFundedProgramNoteCategory", New DateTime(2021, 4, 1))

            ' The notes table and its category table use different prefixes here, so these names
            ' cannot be derived from one entity name.
            DeleteTable(dictChanges, "AcctNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingAccountNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "AuthorizationCodeNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "AuthorizationCodeNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "VendorNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "VendorNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "BillingPeriodNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingPeriodNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "BillingPeriodInvoiceNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingPeriodInvoiceNoteCategory", New DateTime(2021, 4, 1))
            ' BillingPeriodRunNotes and VendorInvoiceNotes are added without any category table.
            DeleteTable(dictChanges, "BillingPeriodRunNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "VendorInvoiceNotes", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "SubscriberNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "SubscriberNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "CiscoPhoneNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CiscoPhoneNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "NetworkDeviceNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "NetworkDeviceNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "WorkProjectNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "WorkProjectNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "GeneralTaskNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "GeneralTaskNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "PreventiveMaintenanceJobNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "PreventiveMaintenanceJobNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "StandardDirectoryNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "StandardDirectoryNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "StandardSetDeviceNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "StandardSetDeviceNoteCategory", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "WorkOrderNotes", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "WorkOrderNoteCategory", New DateTime(2021, 4, 1))

        End Sub

        ''' <summary>
        ''' Besides the file attachment deletions, this also records the bulk import renames and two
        ''' directory table deletions. Everything lands in the same dictionary as the other entries,
        ''' so which helper holds an entry makes no difference to the result.
        ''' </summary>
        Private Sub DeleteOldFileAttachmentTables(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem))

            'file attachments

            DeleteTable(dictChanges, "CellPhoneFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CircuitFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "SegmentFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "HardwareFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "LandRadioFileAttachments", New DateTime(2021, 4, 1))

            DeleteTable(dictChanges, "SetMainFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "AS5300PhoneFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CustomerCodeFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingFundedProgramFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "AuthorizationCodeFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingAccountFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "VendorFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillableCostFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingPeriodFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingPeriodRunFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BillingPeriodInvoiceFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "VendorInvoiceFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "SubscriberFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CiscoPhoneFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "BuildingFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "ConnectionGroupFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "ConnectionPathFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "NetworkDeviceFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "SiteFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "WorkPackageFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "WorkProjectFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "GeneralTaskFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "CALTETIXConfigFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "OrganizationFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "PreventiveMaintenanceJobFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "StandardDirectoryFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "StandardSetDeviceFileAttachments", New DateTime(2021, 4, 1))
            DeleteTable(dictChanges, "WorkOrderFileAttachments", New DateTime(2021, 4, 1))
            ' The name is singular, unlike the plural "FileAttachments" names above, and keys have
            ' to match exactly.
            DeleteTable(dictChanges, "WorkTicketFileAttachment", New DateTime(2021, 4, 1))

            ' Keyed by the old StandardSetImport names. The new names replace that part with
            ' BulkImport, including inside the two association table names below.
            RenameTable(dictChanges, "StandardSetImportProject", "BulkImportProject", New DateTime(2021, 6, 28))
            RenameTable(dictChanges, "StandardSetImportFile", "BulkImportFile", New DateTime(2021, 6, 28))
            RenameTable(dictChanges, "StandardSetImportCiscoPhone", "BulkImportCiscoPhone", New DateTime(2021, 6, 28))
            RenameTable(dictChanges, "StandardSetImportCALTETIX3CPhone", "BulkImportCALTETIX3CPhone", New DateTime(2021, 6, 28))
            RenameTable(dictChanges, "PreventiveMaintenanceJobStandardSetImportProjectAssoc", "PreventiveMaintenanceJobBulkImportProjectAssoc", New DateTime(2021, 6, 28))
            RenameTable(dictChanges, "BilledAssignmentStandardSetImportProjectAssoc", "BilledAssignmentBulkImportProjectAssoc", New DateTime(2021, 6, 28))

            ' Two deletions unrelated to file attachments, recorded in the same dictionary.
            DeleteTable(dictChanges, "AvayaDirectory", New DateTime(2022, 5, 3))
            DeleteTable(dictChanges, "StandardDirectoryAvayaDirectoryAssoc", New DateTime(2022, 5, 3))

        End Sub

        ''' <summary>
        ''' The only place entries are added. Each is keyed by item.OldTableName through
        ''' Dictionary.Add, which throws ArgumentException for a key already present and
        ''' ArgumentNullException for Nothing. Either exception ends GetChangedTablesAndViews.
        ''' </summary>
        Private Sub GetChangedTablesAndViews_AddItem(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem), ByVal item As Utility.ChangeSchemaItem)
            dictChanges.Add(item.OldTableName, item)
        End Sub
        ''' <summary>
        ''' Builds the item with ChangeSchemaItem.DeletedTable and sends it through the shared add
        ''' helper, so its key is whatever OldTableName that item carries.
        ''' </summary>
        Private Sub DeleteTable(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem), ByVal tableName As String, ByVal deleteDate As DateTime)
            GetChangedTablesAndViews_AddItem(dictChanges, Utility.ChangeSchemaItem.DeletedTable(tableName, deleteDate))
        End Sub
        ''' <summary>
        ''' Views go into the same dictionary as tables, built with DeletedView instead; there is no
        ''' separate collection for views.
        ''' </summary>
        Private Sub DeleteView(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem), ByVal viewName As String, ByVal deleteDate As DateTime)
            GetChangedTablesAndViews_AddItem(dictChanges, Utility.ChangeSchemaItem.DeletedView(viewName, deleteDate))
        End Sub
        ''' <summary>
        ''' Passes both names and the date to RenamedTable. Only the old name becomes the key, so
        ''' looking up a new name finds nothing unless that name is also listed as an old one.
        ''' </summary>
        Private Sub RenameTable(ByVal dictChanges As Dictionary(Of String, Utility.ChangeSchemaItem), ByVal oldTableName As String, ByVal newTableName As String, ByVal renameDate As DateTime)
            GetChangedTablesAndViews_AddItem(dictChanges, Utility.ChangeSchemaItem.RenamedTable(oldTableName, newTableName, renameDate))
        End Sub
#End Region

    End Class
End Namespace
