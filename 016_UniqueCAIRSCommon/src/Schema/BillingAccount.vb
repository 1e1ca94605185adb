' Defines the BillingAccount table for the schema framework: its columns, unique constraints,
' foreign keys, indexes, recorded column changes and the metadata used by the UI. The Fields enum
' names every column. DBFieldItem and Fn turn a member into its column through the DBFields
' collection, which GetFields builds once per instance. The Create methods take a DataSet that
' already holds this table and pass column names from Fn to the constraint and index helpers.
' Shared helpers let other schemas relate their columns to this table's GUID, and the nested
' AddressDropdown builds the billing address choices for one account.
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports AppColumn = Unique.Utilities.DBField
Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.Meta.DBSchema
Imports Unique.Meta.UISchema
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.CairsUser.AccessRight

Namespace Schema

    Partial Public Class BillingAccount
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        Implements IClsPrimaryRecord

        ''' <summary>
        ''' Each member's ToString is used as the column name in GetFields and in every lookup
        ''' through DBFieldItem, so renaming a member renames the column, and such a rename needs an
        ''' entry in GetChanges. Every member is added in GetFields, and a new member must be added
        ''' there too, or its lookup finds no column. Lookups go by name, so the order of the
        ''' members carries no meaning.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            Allow_Call_Charges
            Allow_Recurring_Charges
            Allow_One_Time_Charges
            FiscalYearGUID

            ''' <summary>
            ''' Account Type
            ''' </summary>
            ''' <remarks>
            ''' Represents an earlier rename from Official.
            ''' </remarks>
            Account_Type

            Mission_Funded
            CurrencyExchangeRateTypeGUID
            Mail_Delivery_Preference
            EMail_Delivery_Preference
            Acct_Misc_01
            Acct_Misc_02
            Acct_Misc_03
            Acct_Misc_04
            Acct_Misc_05
            Acct_Misc_06
            Acct_Misc_07
            Acct_Misc_08
            Acct_Misc_09
            Acct_Misc_10
            Exclude_From_Financial_Summary
            Created_Date

            ''' <summary>
            ''' Billing Address
            ''' </summary>
            BillingAddressGUID
            CategoryGUID
            VoiceMessage
            ' Named by the client's set management (ConfiguredSetDevice device fields); nullable, session-8 ruling.
            DialoutCode
            ' Named by the client's fiscal year window (001 FrmFiscalYearDetail), which sets them on each account it adds.
            AccountActiveIndicator
            AccountLastActivityDateTime
            NonBillableWorkDate
            VacationDate
            DirectSupportDate
            ' The account's building, set by 018 BillingAccount's address update (BillingAccount.UPDATE of the building).
            Building
        End Enum

        ''' <summary>
        ''' Returns a new properties object on each call, naming BillingAccount as the action class
        ''' and allowing work order attachments on these records.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim out = New MetaSchemaProperties
            With out
                .ActionClass.Add("BillingAccount")
                .AllowWorkOrderAttachment = True
            End With
            Return out
        End Function

        ''' <summary>
        ''' Forwards to the shared TblName, so callers get the same table name whether or not they
        ''' hold an instance.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName As String
            Get
                Return "BillingAccount"
            End Get
        End Property

        ''' <summary>
        ''' Stored in the Byte column Account_Type, so every value must stay within 0 to 255.
        ''' Several names share a value, and ToString on a shared value may return any one of them,
        ''' so compare account types by their numbers, not their names.
        ''' </summary>
        Enum Account_Type As Byte
            Unknown
            Nextel_Corporate
            Nextel_Premium_Dispatch
            Nextel_Standard_Dispatch
            Individual_Subscriber
            Rentero
            Norraren
            ''' <summary>
            ''' Numbering restarts here, so these names alias earlier values: Unofficial, postpaid
            ''' and Customer_Payable equal Unknown (0), while Official, Phone, prepaid and MF equal
            ''' the member right after Unknown (1).
            ''' </summary>
            Unofficial = 0
            Official = 1
            ' The cycle plans are the official and the unofficial accounts' (the client's bill cycle menus):
            ' 003's default plans are the prepaid (official, funded) and postpaid (unofficial) ones, the
            ' dynamic billing settings read the official phone plan.
            Phone = 1
            prepaid = 1
            postpaid = 0
            ''' <summary>
            ''' Numbering jumps to 10, leaving 7 to 9 unused. Each following name adds one, so
            ''' Commercial is 11 and Standard is 25.
            ''' </summary>
            City = 10
            Commercial
            Contract
            Enterprise
            Expense
            GSA
            Government
            Mission
            NATO
            Normal
            OCPCorporate
            PCARD
            Personal
            Product
            Source
            Standard
            ' Appended for 018: PortalRunningBalance reads the account type as "0 or Nothing = Billing. 1 = Mission Funded";
            ' BillingPeriod loads the cycle plan of the billing (customer payable) accounts.
            Customer_Payable = 0
            MF = 1
            ' Named by the client's account bill control (001 AccountBillDetailControl); next free values.
            FundingProviders = 26
            Carrier = 27
        End Enum

        ''' <summary>
        ''' Because this is a default property, an instance can be indexed directly: for a schema
        ''' object s, s(Account_Type.City) returns 10. It reads no instance state and only converts
        ''' the enum to its underlying Byte.
        ''' </summary>
        Default Public ReadOnly Property AccountTypeAsByte(type As Account_Type) As Byte
            Get
                Return CByte(type)
            End Get
        End Property

        ' Cache the schema.
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built on the first access only. Later calls return the same
                ' collection, so any change a caller makes to it lasts for this instance, while
                ' each new BillingAccount builds its own.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' GetFields assigns m_DbFields itself before adding columns, so calling it again replaces
        ''' the cached collection. The positional arguments follow one pattern: table, column name
        ''' from Fields, a flag, the .NET type, a maximum length (70 for Account_Number, 50 for the
        ''' misc fields), a default option, an optional relationship and a description.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New AppColumn(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New AppColumn(TableName, Fields.Account_Number.ToString, True, GetType(String), 70, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Provides the Account Number for the selected Subscriber."))

            m_DbFields.Add(New AppColumn(TableName, Fields.FiscalYearGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, BillingFiscalYear.GUIDRelationship, ,, "Relates to the fiscal year, if specified."))

            ' Relates the column to Address with dropdown limiting turned off and the caption
            ' "Mailing Address". It attaches an AddressDropdown, so the choices come from its
            ' CustomDropdown.
            m_DbFields.Add(New AppColumn(TableName, Fields.BillingAddressGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, Address.GUIDRelationship(False, "Mailing Address"), , ,
                                          "The mailing address for this account for bills and notifications.", False, New AddressDropdown, True))

            ' Gives the category dropdown an insert path through the BillingAccountCategory.INSERT
            ' action, keyed on GUID and showing the Category column. It is passed as the last
            ' argument on the next line.
            Dim dropdownInsert As New DBField.DropDownInsertInfo("BillingAccountCategory.INSERT", "GUID", BillingAccountCategory.Fields.Category.ToString, "BillingAccountCategory")
            Call m_DbFields.Add(New AppColumn(TableName, Fields.CategoryGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, BillingAccountCategory.GUIDRelationship, ,, "Identifies the Account Category.", , , , , dropdownInsert))

            m_DbFields.Add(New AppColumn(TableName, Fields.Allow_Call_Charges.ToString, True, GetType(Boolean), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Determines whether or not this account should be used for call charges"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Allow_One_Time_Charges.ToString, True, GetType(Boolean), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Determines whether or not this account should be used for one-time charges."))
            m_DbFields.Add(New AppColumn(TableName, Fields.Allow_Recurring_Charges.ToString, True, GetType(Boolean), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Determines whether or not this account should be used for recurring charges."))

            ' Stored as a Byte to match the Account_Type enum, with a dropdown built from that
            ' enum type.
            Dim accountTypeField As New AppColumn(TableName, Fields.Account_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Determines whether this account is for official or unofficial use.")
            accountTypeField.DropdownManager = DropdownManagerForAccountType()
            m_DbFields.Add(accountTypeField)

            m_DbFields.Add(New AppColumn(TableName, Fields.Mission_Funded.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, , , , "Designates whether or not this account is mission funded.  Mission-Funded accounts do not have to pay for certain services."))

            m_DbFields.Add(New AppColumn(TableName, Fields.CurrencyExchangeRateTypeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, CurrencyExchangeRateType.GUIDRelationship, ,, "Relates to the currency exchange rate type that is applied to charges for this account when using Dynamic Billing."))

            'MetaData Info.
            Dim dropdown As New AppColumn.DropdownManagerClass(GetType(DTO.Table.BillingAccount.DeliveryOption))

            ' Both delivery preference columns share one dropdown manager built from the
            ' DeliveryOption enum, so a change to that enum changes both lists. Both values are
            ' stored as Byte.
            Dim col As New AppColumn(TableName, Fields.Mail_Delivery_Preference.ToString, True, GetType(Byte), 0, DbFieldDefault.False, , , , "Preference for mail delivery.")
            col.DropdownManager = dropdown

            Call m_DbFields.Add(col)

            col = New AppColumn(TableName, Fields.EMail_Delivery_Preference.ToString, True, GetType(Byte), 0, DbFieldDefault.False, , , , "Preference for email delivery.")
            col.DropdownManager = dropdown

            Call m_DbFields.Add(col)

            ' Ten user-defined string columns of up to 50 characters each. GetChanges records that
            ' the first two were renamed from User_Miscellaneous_1 and User_Miscellaneous_2.
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_01.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_02.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_03.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_04.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_05.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_06.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_07.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_08.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_09.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))
            m_DbFields.Add(New AppColumn(TableName, Fields.Acct_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "Extra field for user-defined data"))

            m_DbFields.Add(New AppColumn(TableName, Fields.Exclude_From_Financial_Summary.ToString, False, GetType(Boolean), 0, DbFieldDefault.False, , , , "Exclude from summary report or sending to Unique Financial"))

            m_DbFields.Add(New AppColumn(TableName, Fields.Created_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, , , , "The date that this account was created."))
            m_DbFields.Add(New AppColumn(TableName, Fields.VoiceMessage.ToString, False, GetType(Boolean), 0, DbFieldDefault.False, , , , "Whether the account is billed for call charges (voice messaging)."))

            ' Named by the client's set management (ConfiguredSetDevice device fields); nullable, session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.DialoutCode.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Dialout Code of the billing account (named by the client's set management)."))
            ' Set by the client's fiscal year window on each account it adds (001 FrmFiscalYearDetail); nullable, session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.AccountActiveIndicator.ToString, False, GetType(Byte), p_fieldDescription:="Whether the account is active (1) or not (0)."))
            ' Like the two columns just above, these columns use named arguments, so every
            ' argument they omit keeps the constructor's default.
            m_DbFields.Add(New DBField(TableName, Fields.AccountLastActivityDateTime.ToString, False, GetType(DateTime), p_fieldDescription:="The date and time of the account's last activity."))
            m_DbFields.Add(New DBField(TableName, Fields.NonBillableWorkDate.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the account is used for non-billable work."))
            m_DbFields.Add(New DBField(TableName, Fields.VacationDate.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the account is used for vacation time."))
            m_DbFields.Add(New DBField(TableName, Fields.DirectSupportDate.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the account is used for direct support."))
            ' Unlike its neighbours, this column passes positional arguments so it can reach the
            ' relationship parameter, which relates it to Building with dropdown limiting turned
            ' off.
            m_DbFields.Add(New DBField(TableName, Fields.Building.ToString, False, GetType(Guid), 0, DbFieldDefault.notThisTypeWhenAddOrEdit, Schema.Building.GUIDRelationship(False), , , "The building of this account."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' dsNew must already contain this table, because every step here indexes dsNew.Tables by
        ''' TableName. The first constraint makes GUID unique and places its index in the Billing
        ''' filegroup.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            Dim constraintArgs As New BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            constraintArgs.SetFieldsToIndex({Fn(Fields.GUID)})
            constraintArgs.FileGroup = "Billing"
            CreateUNIQUEConstraint(constraintArgs)

            ' Makes the pair unique, not Account_Number alone: number 1001 may exist once in each
            ' fiscal year, but a second 1001 in the same year is rejected.
            Call CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Account_Number), Fn(Fields.FiscalYearGUID)})

        End Sub

        ''' <summary>
        ''' BillingAddressGUID and FiscalYearGUID use Rule.None for both delete and update, so
        ''' changes to the parent rows do not cascade. CategoryGUID takes whatever rules
        ''' BillingAccountCategory's helper applies.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Address.RelateToAddressGuid(dsNew, TableName, Fn(Fields.BillingAddressGUID), Rule.None, Rule.None)
            Call BillingAccountCategory.RelateToAccountCategoryGUID(dsNew, TableName, Fn(Fields.CategoryGUID))
            Call BillingFiscalYear.RelateToGUID(dsNew, TableName, Fn(Fields.FiscalYearGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            Call CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.CategoryGUID)})

            ' This nonclustered index is keyed on Account_Type and also carries GUID,
            ' Account_Number, the three charge flags and Created_Date. A query that filters by
            ' type and reads only those columns can then be answered from the index alone.
            Dim clusterArgs As New ADOMod.BuildIndexArgs With {.Table = dsNew.Tables(TableName)}
            clusterArgs.ClusterOption = ADOMod.ClusterType.NonClustered
            clusterArgs.SetFieldsToIndex({Fn(Fields.Account_Type)})
            clusterArgs.SetAdditionalIncludeFieldsInIndex({Fn(Fields.GUID), Fn(Fields.Account_Number), Fn(Fields.Allow_Call_Charges), Fn(Fields.Allow_One_Time_Charges), Fn(Fields.Allow_Recurring_Charges), Fn(Fields.Created_Date)})

            Call CreateIndexNonUnique(clusterArgs)

            ' Fiscal year gets its own index because the unique pair above is passed with
            ' Account_Number first.
            Call CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.FiscalYearGUID)})

        End Sub

        ''' <summary>
        ''' Looks the column up by the member's name, which works because GetFields adds every
        ''' Fields member under its ToString name.
        ''' </summary>
        Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As AppColumn
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's PermName, the name this file passes to the constraint and index
        ''' helpers. With IncludeTableInName set, it prefixes the table name and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = String.Concat(TableName, ".", Fn)
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function


        ''' <summary>
        ''' Lets another schema create a foreign key from its column to this table's GUID. A new
        ''' instance supplies the table and column names, and both rules default to None, so deletes
        ''' and updates do not cascade.
        ''' </summary>
        Friend Shared Sub RelateToBillingAccount(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
                                                 ByVal p_BillingAccountGUIDFieldToRelate As String,
                                                 Optional DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
            Dim SubscriberSchema As BillingAccount = New BillingAccount
            CreateForeignKey(p_dsNew, p_TableToRelate, SubscriberSchema.TableName, p_BillingAccountGUIDFieldToRelate, SubscriberSchema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds the relationship that other schemas attach to their BillingAccount columns: keyed
        ''' on GUID, showing Account_Number. VB compares a String with Nothing as if it were empty,
        ''' so passing an empty caption also keeps the default name.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional limitDropdownResults As Boolean = True, Optional customTranslatedFieldName As String = Nothing) As AppColumn.SchemaRelationship
            Dim Schema As New BillingAccount
            Dim sr = New AppColumn.SchemaRelationship(Schema, BillingAccount.Fields.GUID.ToString, limitDropdownResults, {BillingAccount.Fields.Account_Number.ToString})
            If customTranslatedFieldName <> Nothing Then sr.CustomTranslatedFieldName = customTranslatedFieldName

            Return sr
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Subscriber and provides the Account Number associated with the Subscriber.  Also provides account data - Toll Charges, One Time Charges, and Recurring Charges."
            End Get
        End Property

        ''' <summary>
        ''' Shared, so any schema can build the same enum-based dropdown for an account type column.
        ''' Each call returns a new manager.
        ''' </summary>
        Public Shared Function DropdownManagerForAccountType() As AppColumn.DropdownManagerClass
            Return New AppColumn.DropdownManagerClass(GetType(Account_Type))
        End Function

        ''' <summary>
        ''' Three-argument items pair an old column name with its current one, such as Official
        ''' becoming Account_Type. The two-argument items name Status, Disabled and Delivery_Method,
        ''' none of which is a current Fields member. The last three entries take their new names
        ''' from Fields members, so they follow any later rename of those members.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)
            Dim change As New Utility.ChangeSchemaItem("Official", "Account_Type", #4/27/2009#)
            changes.Add(change)
            change = New Utility.ChangeSchemaItem("Status", #5/13/2009#)
            changes.Add(change)
            change = New Utility.ChangeSchemaItem("Disabled", #5/13/2009#)
            changes.Add(change)
            change = New Utility.ChangeSchemaItem("Delivery_Method", #6/11/2009#)
            changes.Add(change)
            change = New Utility.ChangeSchemaItem("User_Miscellaneous_1", "Acct_Misc_01", #1/21/2014#)
            changes.Add(change)
            change = New Utility.ChangeSchemaItem("User_Miscellaneous_2", "Acct_Misc_02", #1/21/2014#)
            changes.Add(change)
            changes.Add(Utility.ChangeSchemaItem.RenamedField("One_Time_Charges", Fields.Allow_One_Time_Charges.ToString, #1/5/2017#))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Recurring_Charges", Fields.Allow_Recurring_Charges.ToString, #1/5/2017#))
            changes.Add(Utility.ChangeSchemaItem.RenamedField("Call_Charges", Fields.Allow_Call_Charges.ToString, #1/5/2017#))
            Return changes
        End Function

        ''' <summary>
        ''' Reports Account_Number as the primary record field, although it is unique only together
        ''' with FiscalYearGUID under the constraint created above.
        ''' </summary>
        Public ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                Return Fn(Fields.Account_Number)
            End Get
        End Property

        ''' <summary>
        ''' Builds the billing address dropdown for one account. The choices are that account's
        ''' addresses from BillingAccountAddressView, plus the record's currently stored address
        ''' when the view does not list it for the account.
        ''' </summary>
        Private Class AddressDropdown
            Inherits DropdownManagerSchemaClass

            Public Sub New()
                ' Sets the inherited flag that marks this manager as having its own custom
                ' dropdown.
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' Reads the account GUID from the model's HashTable. If the key is absent, CType turns
            ''' Nothing into Guid.Empty, and the first query filters on that value.
            ''' </summary>
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                'HashTable is read directly.
                Dim Account As Guid = CType(dropArgs.ModelState.HashTable("GUID"), Guid)

                Dim addressView As New View.BillingAccountAddressView
                Dim Args As New DBField.DropdownManagerClass.FillTableArgs

                Dim selectFields As String = String.Concat(
                    addressView.Fn(View.BillingAccountAddressView.Fields.AddressGUID),
                    ",", addressView.Fn(View.BillingAccountAddressView.Fields.Street),
                    ",", addressView.Fn(View.BillingAccountAddressView.Fields.City),
                    ",", addressView.Fn(View.BillingAccountAddressView.Fields.State_Province),
                    ",", addressView.Fn(View.BillingAccountAddressView.Fields.Zip),
                    " FROM ", addressView.ViewName)

                ' selectFields already ends with the FROM clause, so the same text serves both
                ' this query and the TOP 1 query below.
                Args.SelectFromClause = "SELECT " & selectFields

                ' Limits the rows to addresses whose BillingAccountGUID equals the current
                ' account, passing the value as DbType.Guid.
                Dim searchGroup As New Search.Group(Search.SearchOperator.[AND])
                searchGroup.AddItemToSearch(New Search.Item(addressView.Fn(View.BillingAccountAddressView.Fields.BillingAccountGUID), "=", Account, DbType.Guid, "", Search.SimpleSqlFunctionType.NONE))
                Args.SearchGroup = searchGroup

                Args.SourceTableName = addressView.ViewName

                ' Runs the query through the fill delegate that the caller supplied. The result is
                ' what the dropdown shows unless the record's current address must be added to it.
                Dim FillTable As DataTable = dropArgs.FillTablePointer.Invoke(Args)

                ' Only a bound table with exactly one row is examined. With no rows or with
                ' several rows, the account's addresses are returned unchanged.
                If ADOMod.IsDataTableWithRows(dropArgs.DataColumnForDropdown.Table) Then
                    If dropArgs.DataColumnForDropdown.Table.Rows.Count = 1 Then
                        Dim dr As DataRow = dropArgs.DataColumnForDropdown.Table.Rows(0)
                        Dim columnName As String = BillingAccount.Fields.BillingAddressGUID.ToString

                        If dr.Table.Columns.Contains(columnName) Then 'We have a selected address guid to work with.
                            Dim selectedAddressGUID As Guid = GuidHelper.ObjectToGuid(dr.Item(columnName))

                            ' A current value of Guid.Empty needs nothing added.
                            If selectedAddressGUID <> Guid.Empty Then
                                Dim addressGUIDOrdinal As Integer = FillTable.Columns(addressView.Fn(View.BillingAccountAddressView.Fields.AddressGUID)).Ordinal
                                Dim Found As Boolean = False
                                ' Scans the rows by column ordinal and stops at the first match.
                                ' For example, if the view lists addresses A and B and the record
                                ' points at A, nothing more is fetched.
                                For Each row As DataRow In FillTable.Rows
                                    Dim test As Guid = CType(row.Item(addressGUIDOrdinal), Guid)

                                    If test = selectedAddressGUID Then
                                        Found = True
                                        Exit For
                                    End If
                                Next

                                ' If the record points at an address that is not in the list, say
                                ' C while the view lists A and B for this account, C is fetched
                                ' alone by its AddressGUID so the dropdown can still show the
                                ' stored value.
                                If Found = False Then 'Grab that selected guid.
                                    Args.SelectFromClause = "SELECT TOP 1 " & selectFields

                                    searchGroup = New Search.Group(Search.SearchOperator.[AND])
                                    searchGroup.AddItemToSearch(New Search.Item(addressView.Fn(View.BillingAccountAddressView.Fields.AddressGUID), "=", selectedAddressGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.NONE))

                                    Args.SearchGroup = searchGroup
                                    Args.SourceTableName = addressView.ViewName

                                    Dim newTable As DataTable = dropArgs.FillTablePointer.Invoke(Args)

                                    If ADOMod.IsDataTableWithRows(newTable) Then
                                        ' Adds the fetched row to the list, giving A, B and C in
                                        ' that example. An empty result leaves the list as it was.
                                        FillTable.Merge(newTable)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                ' The returned table holds the five columns selected above, with AddressGUID
                ' first.
                Return FillTable
            End Function

        End Class

    End Class

End Namespace
