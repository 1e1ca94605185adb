' Defines a view that returns one row per billed history entry for matching accounts. Each row
' combines cycle plan dates, account, category, linked subscriber names, history amounts and call
' totals. GetFields assembles the column list from plain table columns and from computed
' expressions built by the Create*Field helpers: month and day numbers, a balance-forward
' difference, NULL constants and bare call-total names. CreateViewSelectQueryText takes the SELECT
' list from the cached ViewFields, then appends the joins, the call-total OUTER APPLY and a filter
' on account type. The bare call-total column names only have a source because that apply clause
' is appended.
Imports Unique.Utilities
Imports Unique.CoreBase.Root

Namespace Schema
Partial Public Class View

    Public Class UnofficialBillSummaryBySubscriber
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties()
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingReportTemplate")
            Return props
        End Function

        Private Function GetFields() As DBFieldCollection
            Dim schAccount As New BillingAccount
            Dim schAccountCat As New BillingAccountCategory
            Dim schSub As New SubscriberMain
            Dim schAcctAssoc As New BillingAccountSubscriberAssoc
            Dim schCyclePlan As New BillingCyclePlan
            Dim schHistory As New BilledHistory
            Dim schCalls As New BilledAssignmentCallsByType
            Dim fieldHelper As New BillingFieldHelper

            Dim collFields As New DBFieldCollection
            ' GUID is the billing account's GUID, not a per-row key. An account with several
            ' billed history rows shows the same GUID on each, while BilledHistoryGUID tells the
            ' rows apart.
            collFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.GUID), Fields.BilledHistoryGUID.ToString)
            collFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            collFields.Add(schAccountCat(BillingAccountCategory.Fields.Category), Fields.Category.ToString)
            collFields.Add(schSub(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
            collFields.Add(schSub(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            collFields.Add(schCyclePlan(BillingCyclePlan.Fields.Sequence), Fields.Bill_Sequence.ToString)
            ' The cycle dates are split into numbers. For example, a From_Date of 15 March gives
            ' Cycle_Start_Month 3 and Cycle_Start_Day 15, and To_Date is split the same way.
            collFields.Add(CreateCycleMonthField(schCyclePlan.Fn(BillingCyclePlan.Fields.From_Date, False), Fields.Cycle_Start_Month))
            collFields.Add(CreateCycleDayField(schCyclePlan.Fn(BillingCyclePlan.Fields.From_Date, False), Fields.Cycle_Start_Day))
            collFields.Add(CreateCycleMonthField(schCyclePlan.Fn(BillingCyclePlan.Fields.To_Date, False), Fields.Cycle_End_Month))
            collFields.Add(CreateCycleDayField(schCyclePlan.Fn(BillingCyclePlan.Fields.To_Date, False), Fields.Cycle_End_Day))
            ' The view's Total_*_Charge columns carry the Non_Mission_Funded versions of the
            ' history charges. Fn with its default gives the bare member name, the same alias
            ' ToString gives above.
            collFields.Add(schHistory(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), Fn(Fields.Total_OneTime_Charge))
            collFields.Add(schHistory(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), Fn(Fields.Total_Recurring_Charge))
            collFields.Add(schHistory(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), Fn(Fields.Total_Call_Charge))
            collFields.Add(schHistory(BilledHistory.Fields.Payment), Fn(Fields.Total_Payment))
            collFields.Add(schHistory(BilledHistory.Fields.Adjustment_Charge), Fn(Fields.Total_Adjustment_Charge))
            collFields.Add(schHistory(BilledHistory.Fields.Previous_Balance), Fn(Fields.Previous_Balance))
            ' The statement balance expression comes from BillingFieldHelper and is aliased
            ' Statement_Balance.
            collFields.Add(fieldHelper.CreateTotalStatementBalanceField(Fields.Statement_Balance.ToString))
            collFields.Add(CreateBalanceForwardField(schHistory))
            ' These are bare column names with no table prefix. They are meant to match the column
            ' aliases that CreateViewSelectQueryText_AddApplyClause gives inside the CallInfo
            ' subquery.
            collFields.Add(CreateFieldWithNoTableReference(schCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count, False), Fields.Call_Count))
            collFields.Add(CreateFieldWithNoTableReference(schCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes, False), Fields.Total_Minutes))
            ' Group-by columns of the client's unofficial bill summary (001 FrmUnofficialBillSummaryBy*Menu): the bill type
            ' and send method are the account's type and mail delivery preference; account and cycle names have no source column (NULL).
            collFields.Add(New DBField(String.Empty, "NULL", Fields.AccountName.ToString, GetType(String)))
            collFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.BillType.ToString)
            collFields.Add(schAccount.DBFieldItem(BillingAccount.Fields.Mail_Delivery_Preference), Fields.BillSendMethod.ToString)
            collFields.Add(New DBField(String.Empty, "NULL", Fields.BillingCycleName.ToString, GetType(String)))
            ' These BilledHistory amounts pass through unchanged under their own column names.
            collFields.Add(schHistory(BilledHistory.Fields.TotalCostIncreaseInDispute), Fields.TotalCostIncreaseInDispute.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.TotalCostAdjustedToApplyToBill), Fields.TotalCostAdjustedToApplyToBill.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.TotalCostOfNoBill), Fields.TotalCostOfNoBill.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.TotalCostAdjustedNotToApplyToBill), Fields.TotalCostAdjustedNotToApplyToBill.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.TotalCostReverseAdjustment), Fields.TotalCostReverseAdjustment.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.NetAccountPlanCost), Fields.NetAccountPlanCost.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.NetAccountLoadCost), Fields.NetAccountLoadCost.ToString)
            collFields.Add(schHistory(BilledHistory.Fields.NetApplicationCost), Fields.NetApplicationCost.ToString)
            Return collFields
        End Function

        ''' <summary>
        ''' Builds Previous_Balance minus Payment from table-qualified columns, with each operand
        ''' wrapped so that NULL counts as 0. For example, a previous balance of 120 and a payment
        ''' of 50 give 70, and a NULL payment gives 120.
        ''' </summary>
        Private Function CreateBalanceForwardField(schHistory As BilledHistory) As DBField
            Dim str As New Text.StringBuilder
            Dim sf As New DAOCore.DAOSqlFunction(str)
            sf.IsNull(schHistory.Fn(BilledHistory.Fields.Previous_Balance, True), "0")
            str.Append(" - ")
            sf.IsNull(schHistory.Fn(BilledHistory.Fields.Payment, True), "0")
            Dim fld As New DBField(
                String.Empty,
                str.ToString, 
                 Fn(Fields.Balance_Forward),
                GetType(Decimal))
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Wraps a plain column name as a Decimal field with an empty table name, aliased through
        ''' Fn. It is used for the call totals produced by the apply subquery.
        ''' </summary>
        Private Function CreateFieldWithNoTableReference(fieldName As String, nameInView As Fields) As DBField
            Dim fld As DBField = New DBField(String.Empty, fieldName , Fn( nameInView ) , GetType(Decimal))
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Produces a Month(...) expression over the unprefixed column name, typed Int32 and
        ''' aliased with the Fields member's name.
        ''' </summary>
        Private Function CreateCycleMonthField(fieldName As String, nameInView As Fields) As DBField
            Dim sf As New DAOCore.DAOSqlFunction(New Text.StringBuilder)
            sf.Month(fieldName)
            Dim fld As New DBField(
                String.Empty,
                sf.ToString,
                nameInView.ToString,
                GetType(Int32))
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Works the same as CreateCycleMonthField but extracts the day of the month, so the 15
        ''' March example gives 15.
        ''' </summary>
        Private Function CreateCycleDayField(fieldName As String, nameInView As Fields) As DBField
            Dim sf As New DAOCore.DAOSqlFunction(New Text.StringBuilder)
            sf.Day(fieldName)
            Dim fld As New DBField(
                String.Empty,
                sf.ToString,
                nameInView.ToString,
                GetType(Int32))
            fld.IncludeTableNameWhenBuildingTextForDbView = True
            Return fld
        End Function

        ''' <summary>
        ''' Member names double as the view's column aliases. Fn and ViewFieldItem look columns up
        ''' by these names, so renaming a member renames the view column.
        ''' </summary>
        Enum Fields
            GUID

            Account_Number
            Category
            First_Name
            Last_Name

            Fiscal_Year
            Bill_Sequence
            Cycle_Start_Month
            Cycle_Start_Day
            Cycle_End_Month
            Cycle_End_Day

            Total_OneTime_Charge
            Total_Recurring_Charge
            Total_Call_Charge
            Total_International_Roaming_Charge
            Total_Payment
            Total_Adjustment_Charge
            Previous_Balance
            Balance_Forward
            Other_Charge
            Statement_Balance

            Call_Count
            Total_Minutes

            BilledHistoryGUID
            ' Group-by columns of the client's unofficial bill summary (001 FrmUnofficialBillSummaryBySubscriberMenu).
            AccountName
            BillType
            BillSendMethod
            BillingCycleName
            ' Bill amounts 018 UnofficialBillSummaryBySubscriber sums (BilledHistory columns).
            TotalCostIncreaseInDispute
            TotalCostAdjustedToApplyToBill
            TotalCostOfNoBill
            TotalCostAdjustedNotToApplyToBill
            TotalCostReverseAdjustment
            NetAccountPlanCost
            NetAccountLoadCost
            NetApplicationCost
        End Enum

        ''' <summary>
        ''' The subquery is correlated on BilledHistory.GUID, which is why it is appended after the
        ''' joins that bring in BilledHistory. A history row without call rows is kept by OUTER
        ''' APPLY, but its sums are NULL, not 0.
        ''' </summary>
        Private Sub CreateViewSelectQueryText_AddApplyClause(str As Text.StringBuilder, _
            schCalls As BilledAssignmentCallsByType, _
            schHistory As BilledHistory)
            str.Append(OUTERAPPLY)
            str.Append("(")
            str.Append([SELECT])
            str.Append("SUM(ISNULL(")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count))
            str.Append(", 0)) AS ")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count))
            str.Append(", SUM(ISNULL(")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes))
            str.Append(", 0)) AS ")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes))
            str.Append(FROM)
            str.Append(schCalls.TableName)
            str.Append(WHERE)
            str.Append(SQLCompareFieldExpr(schHistory.Fn(BilledHistory.Fields.GUID, True), _
                schCalls.Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID, True)))
            str.Append(") AS CallInfo")
        End Sub


        Public ReadOnly Property Fn( _
            whichField As Fields, _
            Optional includeViewName As Boolean = False _
            ) As String
            Get
                ' Example: Fields.Call_Count with the prefix gives
                ' "UnofficialBillSummaryBySubscriber.Call_Count". Without it, the result is just
                ' "Call_Count".
                If includeViewName Then
                    Return "UnofficialBillSummaryBySubscriber." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' GetFields runs only on the first read, so the SELECT list and ViewFieldItem
                ' share one collection per instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' New schema objects are created on every read of this property and are used only
                ' for table and column names.
                Dim schAccount As New BillingAccount
                Dim schAccountCat As New BillingAccountCategory
                Dim schSub As New SubscriberMain
                Dim schAcctAssoc As New BillingAccountSubscriberAssoc
                Dim schCyclePlan As New BillingCyclePlan
                Dim schHistory As New BilledHistory
                Dim schCalls As New BilledAssignmentCallsByType

                Dim str As New Text.StringBuilder(1024)
                ' The SELECT list comes from ViewFields, so its column order follows the order of
                ' the Add calls in GetFields.
                str.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False))

                str.Append(FROM)
                Dim join As New DAOCore.DAOSqlJoin(str)
                ' The FROM chain starts at BilledHistory. The inner joins drop history rows that
                ' lack a matching cycle plan or account. The left joins keep accounts that have no
                ' category or subscriber, with NULL names in that case. An account linked to
                ' several subscribers yields one row per linked subscriber, and the history
                ' amounts repeat on each.
                join.AddInnerJoin(schHistory.TableName, schHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID, False), schCyclePlan.TableName, schCyclePlan.Fn(BillingCyclePlan.Fields.GUID, False), True)
                join.AddInnerJoin(schHistory.TableName, schHistory.Fn(BilledHistory.Fields.BillingAccountGUID, False), schAccount.TableName, schAccount.Fn(BillingAccount.Fields.GUID, False))
                join.AddLeftOuterJoin(schAccount.TableName, schAccount.Fn(BillingAccount.Fields.CategoryGUID, False), schAccountCat.TableName, schAccountCat.Fn(BillingAccountCategory.Fields.GUID, False))
                join.AddLeftOuterJoin(schAccount.TableName, schAccount.Fn(BillingAccount.Fields.GUID, False), schAcctAssoc.TableName, schAcctAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, False))
                join.AddLeftOuterJoin(schAcctAssoc.TableName, schAcctAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, False), schSub.TableName, schSub.Fn(SubscriberMain.Fields.GUID, False))

                ' The apply clause goes after all joins and before WHERE, because it refers to
                ' BilledHistory and its aliases feed Call_Count and Total_Minutes.
                CreateViewSelectQueryText_AddApplyClause(str, schCalls, schHistory)

                str.Append(WHERE)
                ' Only rows whose account Account_Type equals 0 are kept. Because BillType is that
                ' same column, BillType is 0 on every row of this view.
                str.Append(SQLExpr(schAccount.Fn(BillingAccount.Fields.Account_Type, True), "=", CByte(0).ToString, GetType(Byte)))

                Return str.ToString
            End Get
        End Property

    End Class

End Class
End Namespace
