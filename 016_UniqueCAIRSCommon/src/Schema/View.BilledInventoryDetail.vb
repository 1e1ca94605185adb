' Builds the SELECT text and column descriptions for two database views, each a partial class of
' View with a Fields enum, a DBFieldCollection of its columns and a CreateViewSelectQueryText
' property for a given database type. BilledInventoryDetail stacks one-time and recurring billed
' equipment or service rows with UNION ALL, and each branch is joined through BilledHistory to its
' billing account and billing cycle plan. UnofficialBillSummaryByNumber returns bill history rows
' of unofficial billing accounts, with account category, subscriber name, cycle dates, charge
' totals and computed balances. Its phone and call columns name columns that two apply clauses add
' to the query. In BilledInventoryDetail the field collection is built on the first read of
' ViewFields and kept in m_DbFields, and Fn turns an enum member into its column name, optionally
' prefixed with the view name.
Imports Unique.Utilities
Imports Unique.Utilities.EnumEx
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.TypeUtilities
Imports Unique.Meta
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View


#Region " BilledInventoryDetail "
    Partial Public Class BilledInventoryDetail
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Column names of the view: each member's ToString is the alias a column gets in the field
        ''' collection, and Fn and ViewFieldItem find columns by that same text, so renaming a
        ''' member renames the view column.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            BillingAccountGUID
            Fiscal_Month
            Fiscal_Year
            OrganizationGUID
            EquipmentServiceAssignedItemGUID
            BilledHistoryGUID
            One_Time_Charge
            Mission_Funded_One_Time_Charge
            Recurring_Charge
            Mission_Funded_Recurring_Charge
            Bill_From_Date_For_Recurring_Charge
            Bill_To_Date_For_Recurring_Charge
            Equipment_or_Service_Name
            Equipment_or_Service_Description
            Part_Name
            Equipment_or_Service_Type
            Is_Service_Type
            Install_Date
            Site_Name
            Site_Code
            SiteGUID
            Serial_Number
            Quantity
            Order_or_Trouble_Number
            Alternate_Order_Number
            Building_Name
            Organization_Name
            Organization_Path
            Organization_Abbreviation
            Item_Number_or_Name
            Item_Type
            TypeOfServiceGUID
            Type_of_Service_ID
            Vendor_Name
            Location
            Is_Automatic_Adjustment
            Is_Charge_Reimbursable
            ' Charge totals 018 BilledInventoryDetail sums: fixed monthly recurring charges, usage, credits and the recurring charge amount.
            BasicFixedMRC
            CustomFixedMRC
            UsageTotal
            Credits
            RCAmount
        End Enum

        ''' <summary>
        ''' Builds the select list of the recurring branch of the UNION ALL. UNION ALL pairs columns
        ''' by position, so the count, order and types here must line up with the one-time branch's
        ''' list, column for column.
        ''' </summary>
        Private Function GetFieldsRecurring() As DBFieldCollection
            Dim sch As New ViewSchema
            Dim C As New DBFieldCollection
            ' The row GUID is the recurring billed row's own GUID, so the two branches can only be
            ' told apart by which charge columns are NULL.
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.GUID), Fields.GUID.ToString)
            C.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            C.Add(sch.BilledHistory(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
            ' Fiscal_Month is the billing cycle plan's Sequence, not a month taken from a date.
            C.Add(sch.BillingCyclePlan(BillingCyclePlan.Fields.Sequence), Fields.Fiscal_Month.ToString)
            C.Add(sch.BilledHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), Fields.EquipmentServiceAssignedItemGUID.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
            ' A recurring row has no one-time charge, so both one-time columns are NULL, cast to
            ' DECIMAL so the column type stays numeric when stacked under the one-time branch.
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.One_Time_Charge.ToString, GetType(Decimal)))
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.Mission_Funded_One_Time_Charge.ToString, GetType(Decimal)))
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.Recurring_Charge.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), Fields.Mission_Funded_Recurring_Charge.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Bill_From_Date), Fields.Bill_From_Date_For_Recurring_Charge.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Bill_To_Date), Fields.Bill_To_Date_For_Recurring_Charge.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Description), Fields.Equipment_or_Service_Description.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Part_Name), Fields.Part_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Type), Fields.Equipment_or_Service_Type.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Is_Service_Type), Fields.Is_Service_Type.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Install_Date), Fields.Install_Date.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Site_Name), Fields.Site_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Site_Code), Fields.Site_Code.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.SiteGUID), Fields.SiteGUID.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Serial_Number), Fields.Serial_Number.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Quantity), Fields.Quantity.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Order_or_Trouble_Number), Fields.Order_or_Trouble_Number.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Alternate_Order_Number), Fields.Alternate_Order_Number.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Building_Name), Fields.Building_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Name), Fields.Organization_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Path), Fields.Organization_Path.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Abbreviation), Fields.Organization_Abbreviation.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Type), Fields.Item_Type.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Type_of_Service_ID), Fields.Type_of_Service_ID.ToString)

            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Location), Fields.Location.ToString)

            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Is_Automatic_Adjustment), Fields.Is_Automatic_Adjustment.ToString)

            C.Add(sch.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Is_Charge_Reimbursable), Fields.Is_Charge_Reimbursable.ToString)
            ' The charge totals of a recurring charge row: its recurring charge is the RC amount; it
            ' holds no fixed monthly split, usage or credit amount.
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.BasicFixedMRC.ToString, GetType(Decimal)))
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.CustomFixedMRC.ToString, GetType(Decimal)))
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.UsageTotal.ToString, GetType(Decimal)))
            C.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.Credits.ToString, GetType(Decimal)))
            ' RCAmount reads the same Recurring_Charge column as Recurring_Charge above, here
            ' through a fresh EquipmentServiceBilledRecurring instance rather than the one held by
            ' sch.
            C.Add(New EquipmentServiceBilledRecurring().DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.RCAmount.ToString)
            Return C
        End Function

        ''' <summary>
        ''' Emits the one-time SELECT with its FROM and joins, then UNIONALL, then the recurring
        ''' SELECT with its FROM and joins. The one-time branch comes first, so its select list sets
        ''' the column names of the result.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Starting capacity only, 2 * 512 = 1024 characters; the builder grows if the text
                ' is longer.
                Dim SQL As New System.Text.StringBuilder(2 * 512)
                Dim sch As New ViewSchema

                CreateSelectAndFromOneTime(SQL, sch, databaseType)
                ' UNION ALL keeps every row of both branches, with no duplicate removal between
                ' them.
                SQL.Append(UNIONALL)
                CreateSelectAndFromRecurring(SQL, sch, databaseType)
                Return SQL.ToString
            End Get
        End Property
        ''' <summary>
        ''' One-time branch: the select list from GetFieldsOneTime, then FROM and the join chain
        ''' that DAOSqlJoin appends to the same builder.
        ''' </summary>
        Private Sub CreateSelectAndFromOneTime(ByVal str As System.Text.StringBuilder, ByVal sch As ViewSchema, ByVal databaseType As DBField.EnumDBType)
            str.Append(View.CreateSelectClause(GetFieldsOneTime, databaseType))
            str.Append(FROM)
            Dim SQJ As New DAOSqlJoin(str)
            With sch
                ' Inner joins throughout: a one-time row without a matching BilledHistory, billing
                ' account or cycle plan drops out of the view.
                SQJ.AddInnerJoin(.EquipmentServiceBilledOneTime.TableName, .EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), .BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.GUID))
                SQJ.AddInnerJoin(.BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), .BillingAccount.TableName, .BillingAccount.Fn(BillingAccount.Fields.GUID))
                ' Both joins start from BilledHistory, so it must be joined in first; the account
                ' and cycle plan each hang off it.
                SQJ.AddInnerJoin(.BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID), .BillingCyclePlan.TableName, .BillingCyclePlan.Fn(BillingCyclePlan.Fields.GUID))
            End With
        End Sub
        ''' <summary>
        ''' Recurring branch, built the same way as the one-time branch but from GetFieldsRecurring
        ''' and EquipmentServiceBilledRecurring.
        ''' </summary>
        Private Sub CreateSelectAndFromRecurring(ByVal str As System.Text.StringBuilder, ByVal sch As ViewSchema, ByVal databaseType As DBField.EnumDBType)
            str.Append(View.CreateSelectClause(GetFieldsRecurring, databaseType))
            str.Append(FROM)
            Dim SQJ As New DAOSqlJoin(str)
            With sch
                ' The same three inner joins as the one-time branch, so both kinds of row are
                ' limited to bills with a history, an account and a cycle plan.
                SQJ.AddInnerJoin(.EquipmentServiceBilledRecurring.TableName, .EquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), .BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.GUID))
                SQJ.AddInnerJoin(.BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), .BillingAccount.TableName, .BillingAccount.Fn(BillingAccount.Fields.GUID))
                SQJ.AddInnerJoin(.BilledHistory.TableName, .BilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID), .BillingCyclePlan.TableName, .BillingCyclePlan.Fn(BillingCyclePlan.Fields.GUID))
            End With
        End Sub

        ''' <summary>
        ''' Gives a column's name in the view. For example Fn(Fields.Quantity) is "Quantity", and
        ''' Fn(Fields.Quantity, True) is ViewNameShared &amp; DOT &amp; "Quantity".
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return ViewNameShared & DOT & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Field collection cache; Nothing until ViewFields or ViewFieldItem first fills it from
        ''' GetFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Builds the field collection once and hands back the same instance on each later call,
        ''' serving both the data definition and the database view interfaces.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields when it is still empty, then looks the column up by
        ''' the enum member's name, the key every field was added under.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared view name, so instance and shared callers see the same name under
        ''' both interfaces.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

#End Region

#Region " UnofficialBillSummaryByNumber "

    Partial Public Class UnofficialBillSummaryByNumber
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Column names of the summary view; each member's ToString, through Fn, is the alias its
        ''' field is added under in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            BilledHistoryGUID
            Account_Number
            Category
            First_Name
            Last_Name
            Item_Number_or_Name
            Item_Type
            Fiscal_Year
            Bill_Sequence
            Cycle_Start_Month
            Cycle_Start_Day
            Cycle_End_Month
            Cycle_End_Day
            Total_OneTime_Charge
            Total_Recurring_Charge
            Total_Call_Charge
            Total_Payment
            Total_Adjustment_Charge
            Previous_Balance
            Statement_Balance
            Balance_Forward
            Call_Count
            Total_Minutes
            Phone_Number
            Device_Type
            Plan
            Total_International_Roaming_Charge
            Other_Charge
            ' Group-by columns of the client's unofficial bill summary (001 FrmUnofficialBillSummaryByNumberMenu).
            AccountName
            BillType
            BillSendMethod
            BillingCycleName
            ' Bill amounts 018 UnofficialBillSummaryByNumber sums (BilledHistory columns); RCAmount is the recurring charge.
            RCAmount
            BasicRateCharge
            BasicRateEndUserCharge
            BasicRateLessEndUserCharge
            BasicChargePartial
            DetailCredits
            CreditPercentage
            TotalExpressAudit
        End Enum

#Region " GetMetaProperties "

        ''' <summary>
        ''' Lists BillingAccount and BillingReportTemplate as the action classes in the meta
        ''' properties returned for this view.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim T As New DBSchema.MetaSchemaProperties
            With T
                With .ActionClass
                    .Add("BillingAccount")
                    .Add("BillingReportTemplate")
                End With
            End With
            Return T
        End Function

#End Region

        ''' <summary>
        ''' Builds the view's columns from fresh table schema objects; the same tables are created
        ''' again and joined in CreateViewSelectQueryText, so a column added here from a new table
        ''' needs a matching join there.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim tblAccount As New BillingAccount
            Dim tblCategory As New BillingAccountCategory
            Dim tblSubscriber As New SubscriberMain
            Dim tblSub As New BillingAccountSubscriberAssoc
            Dim tblPlan As New BillingCyclePlan
            Dim tblHistory As New BilledHistory
            Dim tblAccounts As New BilledAssignmentAccounts
            Dim tblAssignment As New BilledAssignment
            Dim tblCalls As New BilledAssignmentCallsByType

            ' Supplies the statement balance expression below.
            Dim FldHelper As New BillingFieldHelper

            Dim coll As New DBFieldCollection
            With coll
                .Add(tblAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
                .Add(tblHistory(BilledHistory.Fields.GUID), Fields.BilledHistoryGUID.ToString)
                .Add(tblAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                .Add(tblCategory(BillingAccountCategory.Fields.Category), Fields.Category.ToString)
                .Add(tblSubscriber(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
                .Add(tblSubscriber(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)

                ' Item_Number_or_Name and Item_Type are bare BilledAssignment column names with no
                ' table prefix; they match the columns that the phone info apply clause brings
                ' into the query.
                .Add(CreateFieldWithNoTableReference(tblAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name, GetType(String)))
                ' Item_Type is kept as a Byte, and BilledAssignment.ItemTypeDropDown is attached
                ' as the field's dropdown manager before it is added.
                Dim fld As DBField = CreateFieldWithNoTableReference(tblAssignment.Fn(BilledAssignment.Fields.Item_Type), Fields.Item_Type, GetType(Byte))
                fld.DropdownManager = BilledAssignment.ItemTypeDropDown
                .Add(fld)
                .Add(tblHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
                ' Bill_Sequence is the cycle plan's Sequence, the same value BilledInventoryDetail
                ' exposes as Fiscal_Month.
                .Add(tblPlan(BillingCyclePlan.Fields.Sequence), Fields.Bill_Sequence.ToString)

                ' Cycle start and end are split into month and day integers taken from the plan's
                ' From_Date and To_Date.
                .Add(CreateCycleMonthField(tblPlan.Fn(BillingCyclePlan.Fields.From_Date), Fields.Cycle_Start_Month))
                .Add(CreateCycleDayField(tblPlan.Fn(BillingCyclePlan.Fields.From_Date), Fields.Cycle_Start_Day))

                .Add(CreateCycleMonthField(tblPlan.Fn(BillingCyclePlan.Fields.To_Date), Fields.Cycle_End_Month))
                .Add(CreateCycleDayField(tblPlan.Fn(BillingCyclePlan.Fields.To_Date), Fields.Cycle_End_Day))

                ' The total one-time, recurring and call charges come from BilledHistory's
                ' non-mission-funded columns, not from any mission-funded amount.
                .Add(tblHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), Fn(Fields.Total_OneTime_Charge))
                .Add(tblHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), Fn(Fields.Total_Recurring_Charge))
                .Add(tblHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), Fn(Fields.Total_Call_Charge))
                .Add(tblHistory(BilledHistory.Fields.Payment), Fn(Fields.Total_Payment))
                .Add(tblHistory(BilledHistory.Fields.Adjustment_Charge), Fn(Fields.Total_Adjustment_Charge))

                .Add(tblHistory(BilledHistory.Fields.Previous_Balance), Fn(Fields.Previous_Balance))

                ' Statement_Balance is built by BillingFieldHelper under the given alias rather
                ' than read from a single column.
                .Add(FldHelper.CreateTotalStatementBalanceField(Fields.Statement_Balance.ToString))

                ' Balance_Forward is computed from previous balance and payment; see
                ' CreateBalanceForwardField.
                .Add(CreateBalanceForwardField(tblHistory))
                ' Call_Count and Total_Minutes are bare BilledAssignmentCallsByType column names
                ' that the call info apply clause brings into the query, typed Decimal.
                .Add(CreateFieldWithNoTableReference(tblCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count), Fields.Call_Count, GetType(Decimal)))
                .Add(CreateFieldWithNoTableReference(tblCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes), Fields.Total_Minutes, GetType(Decimal)))
                ' Group-by columns of the client's unofficial bill summary (001 FrmUnofficialBillSummaryBy*Menu): the bill type
                ' and send method are the account's type and mail delivery preference; account and cycle names have no source column (NULL).
                .Add(New DBField(String.Empty, "NULL", Fields.AccountName.ToString, GetType(String)))
                .Add(tblAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.BillType.ToString)
                .Add(tblAccount.DBFieldItem(BillingAccount.Fields.Mail_Delivery_Preference), Fields.BillSendMethod.ToString)
                .Add(New DBField(String.Empty, "NULL", Fields.BillingCycleName.ToString, GetType(String)))
                ' RCAmount repeats the non-mission-funded recurring charge that
                ' Total_Recurring_Charge already shows, built through a fresh BilledHistory
                ' instance.
                .Add(New BilledHistory().DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), Fn(Fields.RCAmount))
                .Add(tblHistory(BilledHistory.Fields.BasicRateCharge), Fn(Fields.BasicRateCharge))
                .Add(tblHistory(BilledHistory.Fields.BasicRateEndUserCharge), Fn(Fields.BasicRateEndUserCharge))
                .Add(tblHistory(BilledHistory.Fields.BasicRateLessEndUserCharge), Fn(Fields.BasicRateLessEndUserCharge))
                .Add(tblHistory(BilledHistory.Fields.BasicChargePartial), Fn(Fields.BasicChargePartial))
                .Add(tblHistory(BilledHistory.Fields.DetailCredits), Fn(Fields.DetailCredits))
                .Add(tblHistory(BilledHistory.Fields.CreditPercentage), Fn(Fields.CreditPercentage))
                .Add(tblHistory(BilledHistory.Fields.TotalExpressAudit), Fn(Fields.TotalExpressAudit))
            End With
            Return coll
        End Function

        ''' <summary>
        ''' Builds the expression previous balance minus payment, each wrapped in IsNull with ZERO
        ''' so a NULL counts as zero; for example previous balance 120 and payment 50 give 120 - 50
        ''' = 70.
        ''' </summary>
        Private Function CreateBalanceForwardField(ByVal schHistory As BilledHistory) As DBField
            Dim sql As New System.Text.StringBuilder
            With New DAOSqlFunction(sql)
                .IsNull(schHistory.Fn(BilledHistory.Fields.Previous_Balance, True), ZERO)
                sql.Append(" - ")
                .IsNull(schHistory.Fn(BilledHistory.Fields.Payment, True), ZERO)
            End With
            ' The expression is passed where a column name would go, with no table name and the
            ' Balance_Forward alias.
            Dim fld As New DBField(String.Empty, sql.ToString, Fn(Fields.Balance_Forward), GetType(Decimal))
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Wraps a bare column name or expression in a DBField with no table name, aliased by
        ''' Fn(nameInView), and sets IncludeTableNameWhenBuildingTextForDbView as the other computed
        ''' fields here do.
        ''' </summary>
        Private Function CreateFieldWithNoTableReference(ByVal fieldName As String, ByVal nameInView As Fields, ByVal dataType As Type) As DBField
            Dim fld As New DBField(String.Empty, fieldName, Fn(nameInView), dataType)
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Wraps the column in the SQL Month function through DAOSqlFunction and returns it as an
        ''' Integer field.
        ''' </summary>
        Private Function CreateCycleMonthField(ByVal fieldName As String, ByVal nameInView As Fields) As DBField
            With New DAOSqlFunction(New System.Text.StringBuilder)
                .Month(fieldName)
                ' nameInView.ToString gives the same alias as Fn(nameInView), since Fn without the
                ' view name returns the member name.
                Dim fld As New DBField(String.Empty, .ToString, nameInView.ToString, GetType(Integer))
                fld.IncludeTableNameWhenBuildingTextForDbView = True
                Return fld
            End With
        End Function

        ''' <summary>
        ''' Same as CreateCycleMonthField but with the Day function, giving the day of the month as
        ''' an Integer.
        ''' </summary>
        Private Function CreateCycleDayField(ByVal fieldName As String, ByVal nameInView As Fields) As DBField
            With New DAOSqlFunction(New System.Text.StringBuilder)
                .Day(fieldName)
                Dim fld As New DBField(String.Empty, .ToString, nameInView.ToString, GetType(Integer))
                fld.IncludeTableNameWhenBuildingTextForDbView = True
                Return fld
            End With
        End Function

        ''' <summary>
        ''' Builds the view as SELECT over ViewFields, FROM BilledHistory joined to plan, account,
        ''' category and subscriber, then two apply clauses, then a WHERE on account type. The order
        ''' is fixed: joins and apply clauses go before WHERE.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim tblAccount As New BillingAccount
                Dim tblCategory As New BillingAccountCategory
                Dim tblSubscriber As New SubscriberMain
                Dim tblSub As New BillingAccountSubscriberAssoc
                Dim tblPlan As New BillingCyclePlan
                Dim tblHistory As New BilledHistory
                Dim tblAccount_Info As New BilledAssignmentAccounts
                Dim tblAssignment As New BilledAssignment
                Dim tblCalls As New BilledAssignmentCallsByType

                ' Starting capacity of 8 * 1024 characters for the longer text of this view.
                Dim sql As New System.Text.StringBuilder(8 * 1024)
                ' The select list comes from ViewFields, so any column there must be reachable
                ' through the joins and apply clauses below.
                sql.Append(CreateSelectClause(ViewFields, databaseType))
                sql.Append(FROM)

                Dim join As New DAOSqlJoin(sql)
                With join
                    ' Inner joins to the cycle plan and billing account drop bill histories that
                    ' have no plan or no account.
                    .AddInnerJoin(tblHistory.TableName, tblHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID),
                                  tblPlan.TableName, tblPlan.Fn(BillingCyclePlan.Fields.GUID))

                    .AddInnerJoin(tblHistory.TableName, tblHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
                                  tblAccount.TableName, tblAccount.Fn(BillingAccount.Fields.GUID))
                    ' Left outer joins keep accounts with no category or no subscriber, leaving
                    ' Category, First_Name and Last_Name NULL.
                    .AddLeftOuterJoin(tblAccount.TableName, tblAccount.Fn(BillingAccount.Fields.CategoryGUID),
                                  tblCategory.TableName, tblCategory.Fn(BillingAccountCategory.Fields.GUID))
                    ' An account linked to two subscribers gives two rows for each of its bill
                    ' histories, one per association.
                    .AddLeftOuterJoin(tblAccount.TableName, tblAccount.Fn(BillingAccount.Fields.GUID),
                                  tblSub.TableName, tblSub.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID))
                    .AddLeftOuterJoin(tblSub.TableName, tblSub.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID),
                                  tblSubscriber.TableName, tblSubscriber.Fn(SubscriberMain.Fields.GUID))

                End With

                ' The phone and call apply clauses follow the joins, so the tables they refer to
                ' are already in the FROM list.
                CreateViewSelectQueryText_AddPhoneInfoApplyClause(sql, tblAssignment, tblAccount_Info, tblAccount)
                CreateViewSelectQueryText_AddCallInfoApplyClause(sql, tblCalls, tblHistory)

                '!! Exclude OBI Accounts
                sql.Append(WHERE)
                ' Keeps only rows whose billing account type equals the Unofficial enum value,
                ' compared as a Byte.
                sql.Append(ADOMod.SQLExpr(tblAccount.Fn(BillingAccount.Fields.Account_Type, True), [EQUAL], CByte(DTO.Table.BillingAccount.AccountType.Unofficial).ToString(), GetType(Byte)))

                ' The finished text has no trailing clause after the WHERE condition.
                Return sql.ToString
            End Get
        End Property

    End Class

#End Region

End Class
End Namespace
