' Defines three database views inside the partial View class. The first sums imported charge cost
' per fiscal year, billed and expected customer code, item and account, together with the customer
' and account apply date ranges. The other two relate billing accounts to funded programs through
' their funding association rows. The first and third view build their column list once in
' GetFields and cache it behind ViewFields; the SQL builder and ViewFieldItem both read that
' cache. CreateViewSelectQueryText appends SQL text to one StringBuilder in a fixed order: select
' list, FROM, joins, then any apply, where and group-by text. Each Fields enum name is at once a
' column alias, a lookup key and the output of Fn, so all three must stay in step.
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.Meta
Imports Unique.Utilities


Namespace Schema

    Partial Public Class View

#Region "TEMP"
        'Moved from the other partial [View.LSSSDBViews.vb]

#Region "Customer / Account Outstanding Balance"

        Partial Public Class CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Every column except Cost is marked GroupBy, and Cost alone is summed, so the view
            ''' yields one row per distinct combination of the grouped values. For example, two
            ''' imported charges of 10.00 and 5.50 that agree on fiscal year, codes, item, account
            ''' numbers and apply dates come back as one row with Cost 15.50.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch = New CustomerAccountCustomViewQuerySchema()
                Dim retVal = New DBFieldCollection

                retVal.Add(New DBField(sch.BillingFiscalYear.TableOrViewName(), sch.BillingFiscalYear.FnGUID(False), True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.BillingFiscalYear.TableOrViewName(), sch.BillingFiscalYear.FnFiscalYearName(False), True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Fields.Fiscal_Year_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.BillingPeriodImportedCharges.TableOrViewName(), sch.BillingPeriodImportedCharges.FnCustomerCode(False), True, GetType(String), 0, DbFieldDefault.None, Nothing, Fields.Billed_Customer_Code.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                ' Columns read from sch.MatchCustomerApply instead of a table name come from the
                ' customer apply that CreateViewSelectQueryText adds. The aliases given to
                ' AddCustomerApply there (CustomerCodeGUID, Number_Start_Date, Number_End_Date)
                ' are the same enum names used here, so renaming one side breaks the other.
                retVal.Add(New DBField(sch.MatchCustomerApply, sch.BillingCustomerCode.FnCustomerCode(False), True, GetType(String), 0, DbFieldDefault.None, Nothing, Fields.Expected_Customer_Code.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.MatchCustomerApply, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Fields.CustomerCodeGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                ' Cost uses a shorter DBField overload and is the only column with the Sum
                ' aggregate, which is what turns the grouped rows into totals.
                retVal.Add(New DBField(sch.BillingPeriodImportedCharges.TableOrViewName(), sch.BillingPeriodImportedCharges.FnCost(False), Fields.Cost.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.BillingPeriodImportedCharges.TableOrViewName(), sch.BillingPeriodImportedCharges.FnItemNumberorName(False), True, GetType(String), 0, DbFieldDefault.None, Nothing, Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.MatchCustomerApply, Fields.Number_Start_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Fields.Number_Start_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.MatchCustomerApply, Fields.Number_End_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Fields.Number_End_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.BillingPeriodImportedCharges.TableOrViewName(), sch.BillingPeriodImportedCharges.FnAccountNumber(False), True, GetType(String), 0, DbFieldDefault.None, Nothing, Fields.Billed_Account_Number.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                ' MatchAccountApply columns pair with AddAccountApply in the same way:
                ' Account_Start_Date and Account_End_Date must match the aliases passed there.
                retVal.Add(New DBField(sch.MatchAccountApply, sch.BillingAccount.FnAccountNumber(False), True, GetType(String), 0, DbFieldDefault.None, Nothing, Fields.Expected_Account_Number.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.MatchAccountApply, Fields.Account_Start_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Fields.Account_Start_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))
                retVal.Add(New DBField(sch.MatchAccountApply, Fields.Account_End_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Fields.Account_End_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, False, Nothing, Nothing))

                Return retVal
            End Function

            ''' <summary>
            ''' Builds the view text strictly in SQL clause order, because each step only appends to
            ''' sb: select list, FROM, join chain, apply clauses, WHERE, then GROUP BY. Moving a
            ''' step would place its text in the wrong clause.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch = New CustomerAccountCustomViewQuerySchema()
                    Dim sb As New StringBuilder(1024)
                    sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    Dim join As New DAOCore.DAOSqlJoin(sb)
                    ' The chain runs fiscal year to billing period by fiscal-year GUID, period to
                    ' run by period GUID, and run to imported charges by run GUID. Because these
                    ' are left outer joins, a fiscal year with no periods or charges still yields
                    ' rows at join level, with nulls in the charge columns.
                    join.AddLeftOuterJoin(sch.BillingFiscalYear.TableOrViewName(), sch.BillingFiscalYear.FnGUID(False), sch.BillingPeriod.TableOrViewName(), sch.BillingPeriod.FnFiscalYearGUID(False), True, Nothing, False)
                    join.AddLeftOuterJoin(sch.BillingPeriod.TableOrViewName(), sch.BillingPeriod.FnGUID(False), sch.BillingPeriodRun.TableOrViewName(), sch.BillingPeriodRun.FnBillingPeriodGUID(False), False, Nothing, False)
                    join.AddLeftOuterJoin(sch.BillingPeriodRun.TableOrViewName(), sch.BillingPeriodRun.FnGUID(False), sch.BillingPeriodImportedCharges.TableOrViewName(), sch.BillingPeriodImportedCharges.FnBillingRunGUID(False), False, Nothing, False)
                    ' The apply clauses follow the joins and precede the WHERE, as their text must
                    ' sit in the FROM part of the statement. The alias strings passed here are the
                    ' ones GetFields reads through MatchAccountApply and MatchCustomerApply.
                    sch.AddAccountApply(sb, Fields.Account_Start_Date.ToString, Fields.Account_End_Date.ToString)
                    sch.AddCustomerApply(sb, Fields.CustomerCodeGUID.ToString, Fields.Number_Start_Date.ToString, Fields.Number_End_Date.ToString)
                    sch.AddBilledAccountApply(sb)
                    ' The primary filter is keyed on the CustomerCodeGUID alias produced by the
                    ' customer apply just above, so it has to come after AddCustomerApply.
                    sch.AddPrimaryWhere(sb, Fields.CustomerCodeGUID.ToString, True)
                    ' The GROUP BY is generated from the same cached ViewFields as the select
                    ' list, so adding or removing a grouped column in GetFields updates both
                    ' clauses together.
                    sb.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name as the column name, or prefixed with a hard-coded view name.
            ''' For example, Fn(Fields.Cost, True) gives
            ''' "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear.Cost". The prefix is a
            ''' literal and is not read from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built on first access and then reused, so every later caller of this
                    ' instance gets the same collection object, including any changes a caller
                    ' makes to it.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Fills the cache through ViewFields, then indexes by the enum name, which is
                    ' exactly the alias each column was added under in GetFields.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface members resolve to the shared name, so every instance reports the
            ''' same view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names are emitted as SQL column aliases and used as collection keys. Renaming
            ''' a member changes the view's output column and the lookup key together.
            ''' </summary>
            Public Enum Fields
                GUID
                Fiscal_Year_Name
                Billed_Customer_Code
                Expected_Customer_Code
                CustomerCodeGUID
                Cost
                Item_Number_or_Name
                Number_Start_Date
                Number_End_Date
                Billed_Account_Number
                Expected_Account_Number
                Account_Start_Date
                Account_End_Date
            End Enum
        End Class

        'Need this class to be a VIEW with fundedprogramGUID as the key 
        Partial Public Class FundedProgramCallTotal
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Returns a fresh object on each call naming two action classes, "BillingAccount" and
            ''' "BillingAccountFunding".
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

                Dim retVal As New DBSchema.MetaSchemaProperties
                retVal.ActionClass.Add("BillingAccount")
                retVal.ActionClass.Add("BillingAccountFunding")
                Return retVal

            End Function


            ''' <summary>
            ''' Mixes columns copied from schema tables, re-aliased to this class's enum names, with
            ''' columns created with an empty table name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch = New ViewSchema()
                Dim retVal = New DBFieldCollection
                'NOTE:  Need a field totals with same GUID as Account record because SmartView rule must identiofy the object
                'if the smartview linkback isnt the primary object & key it wont ask what kind of linkback like it still
                'does if you use the primary key field as the smartview linkback field-so we must make this a view field though
                'its not fundamental "crud" related object

                retVal.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.GUID), Fields.GUID.ToString)
                ' Vendor_Name has no table name, unlike the copied schema columns, so nothing here
                ' ties it to a source table; the alias is its only link to the query output.
                retVal.Add(New DBField(String.Empty, Fields.Vendor_Name.ToString, Fields.Vendor_Name.ToString, GetType(String)))

                'NOTE: Removed Account_Name
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.BillingAccountGUID.ToString)


                ' The two pending-charge columns are declared the same way, as unbound Decimal
                ' columns known only by alias.
                retVal.Add(New DBField(String.Empty, Fields.Pending_Account_Charges.ToString, Fields.Pending_Account_Charges.ToString, GetType(Decimal)))
                retVal.Add(New DBField(String.Empty, Fields.Pending_Account_Foreign_Currency_Charges.ToString, Fields.Pending_Account_Foreign_Currency_Charges.ToString, GetType(Decimal)))
                retVal.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
                retVal.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
                retVal.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
                retVal.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)

                retVal.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
                retVal.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString)
                ' Pending_Funded_Program_Charges must keep this exact alias, because
                ' CreateRemainingBalanceCalculation refers to it by bare name.
                retVal.Add(New DBField(String.Empty, Fields.Pending_Funded_Program_Charges.ToString, Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal)))
                ' Remaining_Balance is a computed expression rather than a table column:
                ' Available_Allotment minus Pending_Funded_Program_Charges.
                retVal.Add(New DBField(String.Empty, CreateRemainingBalanceCalculation(sch), Fields.Remaining_Balance.ToString, GetType(Decimal)))

                Return retVal
            End Function


            ''' <summary>
            ''' Creates its own schema when given Nothing, so it can be called without one. It
            ''' returns text of the form "(&lt;qualified Available_Allotment&gt; -
            ''' Pending_Funded_Program_Charges)". The second operand is unqualified, so the
            ''' statement using it must have a column of that name in scope. With an allotment of
            ''' 500 and pending charges of 120, the expression evaluates to 380. Under standard SQL
            ''' arithmetic, a null in either operand makes the result null.
            ''' </summary>
            Private Function CreateRemainingBalanceCalculation(ByVal sch As ViewSchema) As String
                If sch Is Nothing Then sch = New ViewSchema

                'f.[Available_Allotment] - bf.Pending_Funded_Program_Charges

                Return "(" & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.Available_Allotment, True) & _
                        " - " & Fields.Pending_Funded_Program_Charges.ToString() & ")"

            End Function

        End Class

        Partial Public Class BillingAccountByFundedProgram
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Reports the same two action classes as FundedProgramCallTotal, again as a new object
            ''' each call.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim retVal As New DBSchema.MetaSchemaProperties
                retVal.ActionClass.Add("BillingAccount")
                retVal.ActionClass.Add("BillingAccountFunding")
                Return retVal

            End Function


            ''' <summary>
            ''' Every column is copied from a schema table and re-aliased to a Fields name, with no
            ''' aggregates. Most come from the account, the funding association (Assoc), the funded
            ''' program and the category.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch = New ViewSchema
                Dim retVal = New DBFieldCollection

                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                retVal.Add(sch.FundedProgram(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)

                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Allotment), Fields.Allotment.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund_Status_Information), Fields.Fund_Status_Information.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
                retVal.Add(sch.Category(BillingAccountCategory.Fields.Category), Fields.Category.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges), Fields.Allow_Call_Charges.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Allow_One_Time_Charges), Fields.Allow_One_Time_Charges.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Allow_Recurring_Charges), Fields.Allow_Recurring_Charges.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Mission_Funded), Fields.Mission_Funded.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Mail_Delivery_Preference), Fields.Mail_Delivery_Preference.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.EMail_Delivery_Preference), Fields.EMail_Delivery_Preference.ToString)
                ' The two miscellaneous account columns are exposed under different names, so
                ' Acct_Misc_01 appears as User_Miscellaneous_1 and Acct_Misc_02 as
                ' User_Miscellaneous_2.
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Acct_Misc_01), Fields.User_Miscellaneous_1.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Acct_Misc_02), Fields.User_Miscellaneous_2.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Exclude_From_Financial_Summary), Fields.Exclude_From_Financial_Summary.ToString)
                retVal.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Created_Date), Fields.Created_Date.ToString)
                retVal.Add(sch.Assoc(BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date), Fields.Funding_Updated_Date.ToString)

                Return retVal
            End Function

            ''' <summary>
            ''' Produces only a select list, FROM and joins, with no WHERE or GROUP BY. The result
            ''' is one row per account and association pair.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New StringBuilder(1024)
                    sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    Dim sch As New ViewSchema
                    Dim join As New DAOCore.DAOSqlJoin(sb)
                    ' BillingAccount is the left side of the chain. An account with no association
                    ' row still appears once, with null association and funded program columns. An
                    ' account with three association rows appears three times.
                    join.AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID, False), sch.Assoc.TableName, sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, False), True, Nothing, False)
                    ' Category hangs off the account's CategoryGUID, so an account without a
                    ' category keeps its row and gets a null Category.
                    join.AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.CategoryGUID, False), sch.Category.TableName, sch.Category.Fn(BillingAccountCategory.Fields.GUID, False), False, Nothing, False)
                    ' The funded program is reached through the association, not the account, so
                    ' its columns are null whenever the association is missing.
                    join.AddLeftOuterJoin(sch.Assoc.TableName, sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, False), sch.FundedProgram.TableName, sch.FundedProgram.Fn(BillingFundedProgram.Fields.GUID, False), False, Nothing, False)
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Same rule as the first view's Fn, with "BillingAccountByFundedProgram." as the
            ''' literal prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillingAccountByFundedProgram." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily builds and caches the column list, as in the first view, and serves it for
            ''' both interface members.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up a column by enum name after ensuring the cache is filled through
            ''' ViewFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' These names are the output column aliases and lookup keys, including the renamed
            ''' User_Miscellaneous_1 and User_Miscellaneous_2.
            ''' </summary>
            Public Enum Fields
                GUID
                Account_Number
                Funded_Program
                Allotment
                Available_Allotment
                Funds_Center
                Fund
                Functional_Area
                Fund_Status_Information
                Additional_Fund_Information
                Category
                Allow_Call_Charges
                Allow_One_Time_Charges
                Allow_Recurring_Charges
                Account_Type
                Mission_Funded
                Mail_Delivery_Preference
                EMail_Delivery_Preference
                User_Miscellaneous_1
                User_Miscellaneous_2
                Exclude_From_Financial_Summary
                Created_Date
                Funding_Updated_Date
            End Enum
        End Class


#End Region


#End Region

    End Class

End Namespace
