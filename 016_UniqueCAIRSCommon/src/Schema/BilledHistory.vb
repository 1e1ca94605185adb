' Defines the database schema for billed-history rows and for the link table that ties those rows
' to bill certifications. Each class builds its column list lazily: the DBFields property calls
' GetFields once and caches the resulting DBFieldCollection. The Fields enum names double as
' column names through ToString, so GetFields, Fn and the default property all find columns by
' enum text. Each Create method reads dsNew.Tables(TableName), so the DataSet passed in must
' already hold that table. BilledHistory also lists renamed and dropped columns through
' GetChanges, and it exposes RelateToBilledHistoryGUID so the link table can point a foreign key
' at its GUID column.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Utility
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class BilledHistory
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Returns a new MetaSchemaProperties on each call, holding the two action class names
    ''' BillingAccount and BillExecution; the link class at the end of the namespace returns the
    ''' same pair.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mm As New MetaSchemaProperties
        mm.ActionClass.Add("BillingAccount")
        mm.ActionClass.Add("BillExecution")
        Return mm
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            ' TableName is the single source of the table name. Every DBField, the qualified form
            ' of Fn and each Tables lookup in the Create methods go through it, so all of them
            ' agree with whatever TblName holds.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds the full column list, stores it in m_DbFields and also returns it. Calling it a
    ''' second time discards the cached collection and rebuilds it, so callers normally reach it
    ''' only through DBFields. Each column name is the ToString of a Fields member, so renaming an
    ''' enum member also renames its column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The key column is the only one built with DbFieldDefault.None and without a description;
        ' every other column passes MaintainOnRefresh.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
        ' The positional arguments after the name are a True/False flag, the .NET type, a size,
        ' the default behaviour, three skipped optional arguments and a description. The flag is
        ' True for GUID, BillingAccountGUID, the two period dates, Billed_Date, Fiscal_Year and
        ' Due_Date, and False for every other column. BillingAccountGUID is both the foreign key
        ' to the billing account and the leading key of a secondary index in CreateIndexes.
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.MaintainOnRefresh, , , , "This identifies the Billing Account related to this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_From_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the first day that this bill covers."))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_To_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the last day that this bill covers."))

        ' Payment is the only column that passes one more argument, a trailing False, after its
        ' description.
        m_DbFields.Add(New DBField(TableName, Fields.Payment.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total payments applied to this bill.", False))
        m_DbFields.Add(New DBField(TableName, Fields.Non_Mission_Funded_OneTime_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total one-time charges for this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Non_Mission_Funded_Recurring_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total recurring charges for this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Non_Mission_Funded_Call_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total call charges for this bill."))

        m_DbFields.Add(New DBField(TableName, Fields.Adjustment_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total adjustments applied to this bill."))

        m_DbFields.Add(New DBField(TableName, Fields.Billed_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date that the run was run."))
        ' Fiscal_Year is the only column with a non-zero size, a String of 4; every other column
        ' passes 0.
        m_DbFields.Add(New DBField(TableName, Fields.Fiscal_Year.ToString, True, GetType(String), 4, DbFieldDefault.MaintainOnRefresh, , , , "This is the fiscal year for this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Completion_Time.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date and time that the bill completed."))

        m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the payment is due."))

        m_DbFields.Add(New DBField(TableName, Fields.Date_Mailed.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the bill was mailed."))
        m_DbFields.Add(New DBField(TableName, Fields.Date_EMailed.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the bill was emailed."))
        m_DbFields.Add(New DBField(TableName, Fields.Date_Copied.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the bill was copied to the bill distribution folder."))
        m_DbFields.Add(New DBField(TableName, Fields.Last_Delivery_Attempt_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date that the system last attempted to deliver a bill."))

        ' CreateForeignKeyConstraints links this column to the billing cycle plan, and
        ' CreateIndexes gives it a single-column index of its own.
        m_DbFields.Add(New DBField(TableName, Fields.BillingCyclePlanGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.MaintainOnRefresh, , , , "Relates to the billing cycle plan record that indicates which billing period that this bill belongs in."))
        m_DbFields.Add(New DBField(TableName, Fields.Previous_Balance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "The balance from the previous statement."))

        m_DbFields.Add(New DBField(TableName, Fields.Mission_Funded_OneTime_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total reimbursable one-time charges for this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Mission_Funded_Recurring_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total reimbursable recurring charges for this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Mission_Funded_Call_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total reimbursable call charges for this bill."))

        ' The three Total_* columns are built as computed columns. Each one gets a Formula that
        ' adds the non-mission-funded part to the mission-funded part, wrapping each part in
        ' isnull(...,(0)) so that a missing part counts as zero. For example, a non-mission
        ' one-time charge of 120.00 with a NULL mission one-time charge gives 120.00 + 0 = 120.00,
        ' whereas a plain sum would give NULL.
        Dim dbfTotalOneTime As DBField = New DBField(TableName, Fields.Total_OneTime_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total nonreimbursable and reimbursable one-time charges for this bill.")
        ' Because it is built from the enum names, the text becomes
        ' (isnull([Non_Mission_Funded_OneTime_Charge],(0))+isnull([Mission_Funded_OneTime_Charge],(0)))
        ' followed by a space. Renaming either Fields member changes this expression together with
        ' the columns.
        dbfTotalOneTime.Formula = "(isnull([" + Fields.Non_Mission_Funded_OneTime_Charge.ToString + "],(0))+isnull([" + Fields.Mission_Funded_OneTime_Charge.ToString + "],(0))) "
        m_DbFields.Add(dbfTotalOneTime)

        Dim dbfTotalRecurring As DBField = New DBField(TableName, Fields.Total_Recurring_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total nonreimbursable and reimbursable recurring charges for this bill.")
        ' Same pattern for recurring charges: a recurring charge of 40 on one side and NULL on the
        ' other gives 40.
        dbfTotalRecurring.Formula = "(isnull([" + Fields.Non_Mission_Funded_Recurring_Charge.ToString + "],(0))+isnull([" + Fields.Mission_Funded_Recurring_Charge.ToString + "],(0))) "
        m_DbFields.Add(dbfTotalRecurring)

        Dim dbfTotalCall As DBField = New DBField(TableName, Fields.Total_Call_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total nonreimbursable and reimbursable call charges for this bill.")
        ' Same pattern for call charges: when both parts are NULL the total is 0, not NULL.
        dbfTotalCall.Formula = "(isnull([" + Fields.Non_Mission_Funded_Call_Charge.ToString + "],(0))+isnull([" + Fields.Mission_Funded_Call_Charge.ToString + "],(0))) "
        m_DbFields.Add(dbfTotalCall)
        ' From here to the end of the method, every column passes the False flag and
        ' MaintainOnRefresh and is a Decimal, DateTime, Integer or Byte. Adding a column like
        ' these needs a new DBField here and a matching Fields member with the same spelling.
        m_DbFields.Add(New DBField(TableName, Fields.BilledSubscriberCharges.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total charges billed to the subscribers of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.BilledMemo1.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the first memo amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.BilledMemo2.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the second memo amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AdjustmentAmount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the adjustment amount amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AfterTaxCallCredits.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the after tax call credits amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AfterTaxVendorCredits.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the after tax vendor credits amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AfterTax_Other_Federal_Excise.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the after tax other federal excise amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AfterTax_Other_Federal_Fee.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the after tax other federal fee amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.AfterTax_Other_Federal_Tax.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the after tax other federal tax amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_Id.ToString, False, GetType(Integer), 0, DbFieldDefault.MaintainOnRefresh, , , , "The sequence number of this bill."))
        ' A Byte holds 0 to 255, which covers any day of the month.
        m_DbFields.Add(New DBField(TableName, Fields.BillingCycleDay.ToString, False, GetType(Byte), 0, DbFieldDefault.MaintainOnRefresh, , , , "The day of the month on which the billing cycle of this bill ends."))
        m_DbFields.Add(New DBField(TableName, Fields.CallAccount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the call account amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.CarrierFundedCostThisBill.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the carrier funded cost this bill amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Carrier_CallCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the carrier call charge amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Carrier_OneTimeCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the carrier one time charge amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Carrier_RecurringCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the carrier recurring charge amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Company_Charge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the company charge amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.CreditAccount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the credit account amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.CreditAmount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the credit amount amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.CurrentStatementDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the current statement date of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.IsRolledBack.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "The date this bill was rolled back; empty while the bill stands."))
        m_DbFields.Add(New DBField(TableName, Fields.LastEditDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "The date and time this bill record was last changed."))
        m_DbFields.Add(New DBField(TableName, Fields.LastStatementDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the last statement date of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.LineAccount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the line account amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.ListAccount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the list account amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.MissionGroupCurrent.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the mission group current amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.NonReimbursableBalance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the non reimbursable balance amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.NonReimbursableCalls.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the non reimbursable calls amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.OriginalEndDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the original end date of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.OriginalStartDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the original start date of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.OtherCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the other charge amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.PreviousPaymentAmount.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the previous payment amount amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.ReimbursableBalance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable balance amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.ReimbursableCalls.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable calls amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable_AfterTaxCallCredits.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable after tax call credits amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable_AfterTaxVendorCredits.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable after tax vendor credits amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable_TotalBalanceForward.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable total balance forward amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable_VendorCharges.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable vendor charges amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.Reimbursable_VendorCreditsDue.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reimbursable vendor credits due amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.StatementBalance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the statement balance amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalMinimumCost.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the total minimum cost amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.UnPaidNonReimbursableBalance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the un paid non reimbursable balance amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.UniqueCreatedDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "The date and time this bill record was created."))
        m_DbFields.Add(New DBField(TableName, Fields.VendorChargesDue.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the vendor charges due amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.VendorCreditsDue.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the vendor credits due amount of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.PrintedOn.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the bill was printed (empty: not printed yet)."))
        m_DbFields.Add(New DBField(TableName, Fields.DeliveredOn.ToString, False, GetType(DateTime), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the date the bill was delivered (empty: not delivered yet)."))
        m_DbFields.Add(New DBField(TableName, Fields.AdjustedCurrentBalance.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the account balance of this bill after adjustments."))
        m_DbFields.Add(New DBField(TableName, Fields.AmountNotPaid.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the part of the balance not yet paid."))
        m_DbFields.Add(New DBField(TableName, Fields.PastDueNotPaid.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the past-due amount not yet paid."))
        m_DbFields.Add(New DBField(TableName, Fields.OneTimeChargesTax.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the tax on this bill's one-time charges."))
        m_DbFields.Add(New DBField(TableName, Fields.RecurringChargesTax.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the tax on this bill's recurring charges."))
        m_DbFields.Add(New DBField(TableName, Fields.OneTimeNotPaid.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the one-time charges not yet paid."))
        m_DbFields.Add(New DBField(TableName, Fields.RecurringNotPaid.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the recurring charges not yet paid."))
        m_DbFields.Add(New DBField(TableName, Fields.BasicRateCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the basic rate charge of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.BasicRateEndUserCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the part of the basic rate charged to the end user of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.BasicRateLessEndUserCharge.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the basic rate less the end user's part of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.BasicChargePartial.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the partial-period basic charge of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.DetailCredits.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the detail credits of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.CreditPercentage.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the credit percentage of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalExpressAudit.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the express audit total of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalCostIncreaseInDispute.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the cost increase in dispute of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalCostAdjustedToApplyToBill.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the cost adjusted to apply to the bill of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalCostOfNoBill.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the cost not billed of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalCostAdjustedNotToApplyToBill.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the cost adjusted not to apply to the bill of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.TotalCostReverseAdjustment.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the reversed adjustments of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.NetAccountPlanCost.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the net account plan cost of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.NetAccountLoadCost.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the net account load cost of this bill."))
        m_DbFields.Add(New DBField(TableName, Fields.NetApplicationCost.ToString, False, GetType(Decimal), 0, DbFieldDefault.MaintainOnRefresh, , , , "This is the net application cost of this bill."))

        Return m_DbFields
    End Function


    ''' <summary>
    ''' Dependency changes
    ''' </summary>
    Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' Builds a new list on each call. Each ChangeSchemaItem pairs a literal column name with a
        ' current name taken from Fields, and DeletedField entries carry only a literal name.
        Dim lChanges As New List(Of ChangeSchemaItem)
        ' Payment and Adjustment_Charge are the current names matched with the literals
        ' Total_Payment and Total_Adjustment_Charge.
        lChanges.Add(New ChangeSchemaItem("Total_Payment", Fields.Payment.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Total_Adjustment_Charge", Fields.Adjustment_Charge.ToString, #10/3/2012#))
        ' The literal Total_OneTime_Charge here, like Total_Recurring_Charge and Total_Call_Charge
        ' on the next two lines, is also the name of a current computed column in Fields. The enum
        ' side of each of these items is the non-mission-funded column.
        lChanges.Add(New ChangeSchemaItem("Total_OneTime_Charge", Fields.Non_Mission_Funded_OneTime_Charge.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Total_Recurring_Charge", Fields.Non_Mission_Funded_Recurring_Charge.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Total_Call_Charge", Fields.Non_Mission_Funded_Call_Charge.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Previous_Statement_Balance", Fields.Previous_Balance.ToString, #10/3/2012#))

        ' The three mission-funded columns are matched with literal names the same way as the
        ' non-mission-funded ones above; the literals keep their spelling exactly as written.
        lChanges.Add(New ChangeSchemaItem("Total_Reimburable_OneTime_Charge", Fields.Mission_Funded_OneTime_Charge.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Total_Reimburable_Recurring_Charge", Fields.Mission_Funded_Recurring_Charge.ToString, #10/3/2012#))
        lChanges.Add(New ChangeSchemaItem("Total_Reimburable_Call_Charge", Fields.Mission_Funded_Call_Charge.ToString, #10/3/2012#))

        ' DeletedField takes a name and no target column. The names OneTime_Charge,
        ' Recurring_Charge and Call_Charge appear nowhere in Fields.
        lChanges.Add(ChangeSchemaItem.DeletedField("OneTime_Charge", #10/3/2012#))
        lChanges.Add(ChangeSchemaItem.DeletedField("Recurring_Charge", #10/3/2012#))
        lChanges.Add(ChangeSchemaItem.DeletedField("Call_Charge", #10/3/2012#))

        Return lChanges
    End Function

    ''' <summary>
    ''' Holds the cached column list. It stays Nothing until DBFields or GetFields first runs.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' This is a lazy build: the first access calls GetFields, and later accesses return
            ' the same collection instance. Any change a caller makes to the returned
            ' DBFieldCollection therefore stays visible for the life of this object.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Each member name is a column name, because GetFields, Fn and DBFieldItem all use ToString. A
    ''' new column needs both a member here and a matching DBField in GetFields; otherwise
    ''' DBFieldItem has no entry to find for that member.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingAccountGUID
        Bill_From_Date
        Bill_To_Date
        Payment
        Non_Mission_Funded_OneTime_Charge
        Non_Mission_Funded_Recurring_Charge
        Non_Mission_Funded_Call_Charge
        Adjustment_Charge
        Billed_Date
        ''' <summary>
        ''' This is the fiscal year in which the Billing Cycle Ends.
        ''' </summary>
        Fiscal_Year
        ''' <summary>
        ''' The specific time your bill completed. 
        ''' </summary>
        Completion_Time
        ''' <summary>
        ''' This is the date when a payment is first overdue.
        ''' </summary>
        Due_Date
        ''' <summary>
        ''' This is the date the bill was mailed.
        ''' </summary>
        Date_Mailed
        Date_EMailed
        Date_Copied
        ''' <summary>
        ''' This is the date the bill was determined not to have an existing bill at the shared location AND we attempt to deliver a bill.
        ''' </summary>
        Last_Delivery_Attempt_Date

        BillingCyclePlanGUID
        Previous_Balance
        ''' <summary>
        ''' Mission funded portion of bill
        ''' </summary>
        Mission_Funded_OneTime_Charge
        ''' <summary>
        ''' Mission funded portion of bill
        ''' </summary>
        Mission_Funded_Recurring_Charge
        ''' <summary>
        ''' Mission funded portion of bill
        ''' </summary>
        Mission_Funded_Call_Charge
        Total_OneTime_Charge
        Total_Recurring_Charge
        Total_Call_Charge
        BilledSubscriberCharges
        BilledMemo1
        BilledMemo2
        AdjustmentAmount
        AfterTaxCallCredits
        AfterTaxVendorCredits
        AfterTax_Other_Federal_Excise
        AfterTax_Other_Federal_Fee
        AfterTax_Other_Federal_Tax
        Bill_Id
        BillingCycleDay
        CallAccount
        CarrierFundedCostThisBill
        Carrier_CallCharge
        Carrier_OneTimeCharge
        Carrier_RecurringCharge
        Company_Charge
        CreditAccount
        CreditAmount
        CurrentStatementDate
        IsRolledBack
        LastEditDate
        LastStatementDate
        LineAccount
        ListAccount
        MissionGroupCurrent
        NonReimbursableBalance
        NonReimbursableCalls
        OriginalEndDate
        OriginalStartDate
        OtherCharge
        PreviousPaymentAmount
        ReimbursableBalance
        ReimbursableCalls
        Reimbursable_AfterTaxCallCredits
        Reimbursable_AfterTaxVendorCredits
        Reimbursable_TotalBalanceForward
        Reimbursable_VendorCharges
        Reimbursable_VendorCreditsDue
        StatementBalance
        TotalMinimumCost
        UnPaidNonReimbursableBalance
        UniqueCreatedDate
        VendorChargesDue
        VendorCreditsDue
        ' Named by the client's bill delivery manager (001 FrmBillDeliveryManagerList*): when the bill was printed / delivered.
        PrintedOn
        DeliveredOn
        ' Named by the client's account bill control (001 AccountBillDetailControl) for the selected bill's totals.
        AdjustedCurrentBalance
        AmountNotPaid
        PastDueNotPaid
        OneTimeChargesTax
        RecurringChargesTax
        OneTimeNotPaid
        RecurringNotPaid
        ' Bill amounts the unofficial bill summaries of 018 (UnofficialBillSummaryByNumber/BySubscriber) sum.
        BasicRateCharge
        BasicRateEndUserCharge
        BasicRateLessEndUserCharge
        BasicChargePartial
        DetailCredits
        CreditPercentage
        TotalExpressAudit
        TotalCostIncreaseInDispute
        TotalCostAdjustedToApplyToBill
        TotalCostOfNoBill
        TotalCostAdjustedNotToApplyToBill
        TotalCostReverseAdjustment
        NetAccountPlanCost
        NetAccountLoadCost
        NetApplicationCost
    End Enum


    ''' <summary>Column name of the computed (always empty) found-bill-file column; see FnFakeFoundBillFile.</summary>
    Private Const FN_FOUND_BILL_FILE As String = "Found_Bill_File"
    ''' <summary>File name of the billing report PDF written into each bill folder; the bill delivery screen looks for files ending in it.</summary>
    Private Const BILLING_REPORT_PDF_FILE_NAME As String = "Billing Report.PDF"
    ''' <summary>
    ''' This is the fake found bill file used for determining last month's deferred charges.  This file isn't actually placed on the file system.
    ''' </summary>
    Public ReadOnly Property FnFakeFoundBillFile As String
        Get
            Return FN_FOUND_BILL_FILE
        End Get
    End Property

    ''' <summary>
    ''' The name of the billing report file that is generated with billing in PDF format.
    ''' </summary>
    Public ReadOnly Property BillingReportPDFFileName() As String
        Get
            Return BILLING_REPORT_PDF_FILE_NAME
        End Get
    End Property

    ''' <summary>
    ''' Looks up the DBField whose name equals the enum member's text, and builds the collection on
    ''' first use through DBFields. For example, Me(Fields.Due_Date) returns the entry that
    ''' GetFields added under the name Due_Date.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Gives the bare column name by default, and TableName & "." & name when
            ' IncludeTableInName is True. For example, Fn(Fields.Payment) is Payment, while
            ' Fn(Fields.Payment, True) is the table name followed by .Payment. It uses the enum
            ' text directly and never touches DBFields, so it works before the column list is
            ' built.
            Dim fnresult As String = WhichField.ToString
            If IncludeTableInName Then
                fnresult = TableName & "." & fnresult
            End If
            Return fnresult
        End Get
    End Property

    ''' <summary>
    ''' A shared helper that other schema classes call to add a foreign key from one of their
    ''' columns to this table's GUID column. The caller chooses the delete and update rules, and
    ''' both are passed on unchanged to CreateForeignKey.
    ''' </summary>
    Friend Shared Sub RelateToBilledHistoryGUID(ByVal p_dsNew As DataSet, _
        ByVal p_TableToRelate As String, _
        ByVal p_BilledHistoryGUIDFieldToRelate As String, _
        ByVal DeleteRule As System.Data.Rule, _
        ByVal UpdateRule As System.Data.Rule)

        ' A new instance is created only to reach the instance members TableName and Fn, which a
        ' Shared method cannot call on Me.
        Dim ds As New BilledHistory
        ' The relating table and its column come before this table and its GUID column; the delete
        ' rule is passed ahead of an empty string, and the update rule comes last.
        CreateForeignKey(p_dsNew _
            , p_TableToRelate, ds.TableName _
            , p_BilledHistoryGUIDFieldToRelate, ds.Fn(Fields.GUID) _
            , DeleteRule, "", UpdateRule)
    End Sub


    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Always True for this table, while the link class below returns False.
            Return True
        End Get
    End Property

#Region "Interface compliance"

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Creates two structures. The first is a non-unique clustered index on Billed_Date in the
    ''' Billing filegroup, so rows are stored in billing-run-date order. The second is a unique
    ''' constraint on GUID with the Primary_NonClustered option; a table can have only one clustered
    ''' index, and Billed_Date already takes it.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim con As New BuildIndexArgs
        con.Table = dsNew.Tables(TableName)
        ' SetFieldsToIndex takes an array. Here it has one element, built through Fn without the
        ' table prefix.
        con.SetFieldsToIndex({Fn(BilledHistory.Fields.Billed_Date)})
        con.ClusterOption = ADOMod.ClusterType.Clustered
        con.FileGroup = "Billing"
        ' The index is non-unique because many bills can share one run date, and a unique index
        ' would reject a second bill from the same run.
        CreateIndexNonUnique(con)

        'because I want to have the GUID as identifier
        Dim ConU As New BuildConstraintArgs
        ConU.Table = dsNew.Tables(TableName)
        ConU.SetFieldsToIndex({Fn(BilledHistory.Fields.GUID)})
        ConU.ClusteringOption = ADOMod.ClusterType.Primary_NonClustered
        CreateUNIQUEConstraint(ConU)

    End Sub

    ''' <summary>
    ''' Links BillingAccountGUID and BillingCyclePlanGUID to their parent tables through those
    ''' classes' shared helpers. Both pass Rule.None for delete and update, which in System.Data
    ''' means no action is taken on related rows, so removing or re-keying a parent row does not
    ''' cascade into billed history.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BillingAccount.RelateToBillingAccount(dsNew, TableName, _
            Fn(BilledHistory.Fields.BillingAccountGUID), Rule.None, Rule.None)
        BillingCyclePlan.RelateToBillingCyclePlan(dsNew, TableName, _
            Fn(BilledHistory.Fields.BillingCyclePlanGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' Adds the secondary indexes. All of them are non-unique, and where a cluster option is set it
    ''' is NonClustered.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' This index is keyed on BillingAccountGUID and carries Bill_From_Date as an included
        ' column, so looking up an account's bills by start date can be answered from the index
        ' alone.
        Dim oBA As New BuildIndexArgs
        oBA.Table = dsNew.Tables(TableName)
        oBA.ClusterOption = ADOMod.ClusterType.NonClustered
        oBA.SetFieldsToIndex({Fn(BilledHistory.Fields.BillingAccountGUID)})
        oBA.SetAdditionalIncludeFieldsInIndex({Fn(BilledHistory.Fields.Bill_From_Date)})
        CreateIndexNonUnique(oBA)

        ' This overload takes just the table and a column array, and builds a plain single-column
        ' index on Bill_From_Date.
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(BilledHistory.Fields.Bill_From_Date)})

        ' A separate BuildIndexArgs describes a non-clustered index keyed on Bill_To_Date.
        Dim oP As New BuildIndexArgs
        oP.Table = dsNew.Tables(TableName)
        oP.ClusterOption = ADOMod.ClusterType.NonClustered
        oP.SetFieldsToIndex({Fn(BilledHistory.Fields.Bill_To_Date)})
        oBA.SetAdditionalIncludeFieldsInIndex({Fn(BilledHistory.Fields.GUID), Fn(BilledHistory.Fields.BillingAccountGUID), Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge)})
        CreateIndexNonUnique(oP)

        'for Search Payment Records
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(BilledHistory.Fields.Due_Date)})

        'Delete billing txns is faster when done by cycle plan.
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(BilledHistory.Fields.BillingCyclePlanGUID)})

    End Sub

#End Region

End Class


''' <summary>
''' This is the many to many association between Billed_History and Bill Certify
''' </summary>
Partial Public Class BilledHistoryCertifyAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Returns the same two action class names as BilledHistory, in a new object on each call.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mm As New MetaSchemaProperties
        mm.ActionClass.Add("BillingAccount")
        mm.ActionClass.Add("BillExecution")
        Return mm
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Both columns are GUIDs that pass the True flag and MaintainOnRefresh, with no description.
    ''' As in BilledHistory, their names come from the enum text, and the method stores the
    ''' collection in m_DbFields as well as returning it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.BilledHistoryGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.MaintainOnRefresh))
        m_DbFields.Add(New DBField(TableName, Fields.BillCertifyGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.MaintainOnRefresh))

        Return m_DbFields
    End Function


    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Cached the same way as in BilledHistory: the list is built on first access and the
            ' same instance is reused after that.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Enum Fields
        BilledHistoryGUID
        BillCertifyGUID
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks up by the member's name, so each Fields member needs a matching DBField from
            ' GetFields.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Unlike BilledHistory.Fn, this version reads the PermName of the DBField found
            ' through the default property. Calling it therefore builds the column list first, and
            ' the result follows whatever PermName holds rather than the enum text.
            Dim fnresult As String = Me(WhichField).PermName
            If IncludeTableInName Then
                fnresult = TableName & "." & fnresult
            End If
            Return fnresult
        End Get
    End Property

    ''' <summary>
    ''' Provide a SQL WHERE string or JOIN ON string from the supplied data.
    ''' </summary>
    ''' <param name="WhichField">Which field to operate on.</param>
    ''' <param name="Operator">Which SQL operator to use.</param>
    ''' <param name="Value">The value to operate on.</param>
    ''' <returns>A SQL WHERE clause</returns>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Joins the three parts with no added spaces or quoting, so Operator must carry its own
        ' spacing and Value must already be valid SQL text. For example,
        ' SQLJoin(Fields.BillCertifyGUID, " = ", "c.GUID") gives the table-qualified column
        ' followed by " = c.GUID".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Puts a unique constraint on BilledHistoryGUID alone, in the Billing filegroup. A bill can
    ''' therefore appear in at most one association row, which links it to a single certify record,
    ''' while one BillCertifyGUID may repeat across many rows.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim ConU As New BuildConstraintArgs
        ConU.Table = dsNew.Tables(TableName)
        ConU.SetFieldsToIndex({Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID)})
        ConU.FileGroup = "Billing"
        CreateUNIQUEConstraint(ConU)
    End Sub

    ''' <summary>
    ''' Both foreign keys pass Rule.Cascade for delete and update. In System.Data that means related
    ''' rows are deleted or updated along with the parent, so removing a billed-history or certify
    ''' row also removes its association rows, and a changed parent GUID flows into them.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, _
            Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
        BillingCertifiedBills.RelateToCertifyGUID(dsNew, TableName, _
            Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Adds nothing, so the unique constraint on BilledHistoryGUID is the only index-like structure
    ''' this class defines for the table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' False here, while BilledHistory's VisibleToUser returns True.
            Return False
        End Get
    End Property
#Region "Interface compliance"

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property

#End Region

End Class

End Namespace
