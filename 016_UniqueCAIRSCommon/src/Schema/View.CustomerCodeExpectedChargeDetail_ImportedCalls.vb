' Builds the SQL for a view of imported call costs from released billing runs, each tagged with
' the customer code and organization in effect on its invoice date. GetFields defines the plain
' columns, and ViewFields builds that collection once and caches it. CreateViewSelectQueryText
' turns the collection into a SELECT over the call, billing run, period and fiscal year tables,
' then adds an OUTER APPLY that finds, for each call, one customer code whose billed assignment
' matches the call's extension. Fn and ViewFieldItem let other code address the view's columns
' through the Fields enum.
Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CoreBase.PlugIns
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View

    Partial Public Class CustomerCodeExpectedChargeDetail_ImportedCalls
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Maps each plain output column to its source column under the matching Fields name; GUID
        ''' and Customer_Code are not added here, because CreateViewSelectQueryText writes them
        ''' itself as ISNULL expressions.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim qs As New QuerySchema
            Dim dbFields As New DBFieldCollection

            ' The call's Extension is exposed as Item_Number_or_Name; the OUTER APPLY compares
            ' that same Extension column with BilledAssignment.Item_Number_or_Name.
            dbFields.Add(qs.BillingPeriodImportedCalls(BillingPeriodImportedCalls.Fields.Extension), Fields.Item_Number_or_Name.ToString)
            dbFields.Add(qs.BillingPeriodImportedCalls(BillingPeriodImportedCalls.Fields.Vendor_Name), Fields.Vendor_Name.ToString)

            ' Organization_Name comes from the OUTER APPLY result rather than from a joined table,
            ' so the DBField is built on qs.OuterQueryName and typed String by hand; it can be
            ' null when the LEFT JOIN to OrgData inside the apply finds no organization.
            dbFields.Add(New DBField(qs.OuterQueryName, qs.OrgData.Fn(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, GetType(System.String)))


			dbFields.Add(qs.BillingFiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString)

            ' These columns come from tables reached only through inner joins, so a call whose
            ' run, period or fiscal year row is missing never appears in the view.
            dbFields.Add(qs.BillingPeriod(BillingPeriod.Fields.FiscalYearGUID), Fields.FiscalYearGUID.ToString)
            dbFields.Add(qs.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
            dbFields.Add(qs.BillingPeriodRun(BillingPeriodRun.Fields.BillingPeriodGUID), Fields.BillingPeriodGUID.ToString)

            dbFields.Add(qs.BillingPeriodImportedCalls(BillingPeriodImportedCalls.Fields.Cost), Fields.Cost.ToString)

            Return dbFields

        End Function

        ''' <summary>
        ''' Assembles the text in a fixed order: the generated column list, two ISNULL columns, FROM
        ''' and the join chain, the OUTER APPLY, then the WHERE. Only CreateSelectClause receives
        ''' databaseType; the rest of the text is the same for every value.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.enumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim qs As New QuerySchema
                Dim sql As New StringBuilder(1024)

                ' Reading ViewFields here also fills the m_DbFields cache if it is still empty.
                sql.Append(View.CreateSelectClause(ViewFields, databaseType))

				sql.Append(",")
				' GUID prefers the CustomerCodeGUID stored on the call and falls back to the one
				' the apply found. The fallback is written as OuterQueryName plus the bare column
				' name, because a column selected inside the apply is exposed under its
				' unqualified name.
				sql.Append(String.Format("ISNULL({0},  {1}.{2}) AS {3}", qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.CustomerCodeGUID, True), qs.OuterQueryName, qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, False), Fields.GUID.ToString))

                sql.Append(",")
                ' Same rule for the code text: a call with a null Customer_Code but a matched
                ' association shows that customer code's Customer_Code.
                sql.Append(String.Format("ISNULL({0}, {1}.{2}) AS {3}", qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Customer_Code, True), qs.OuterQueryName, qs.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code, False), Fields.Customer_Code.ToString))
                sql.Append(FROM)

                Dim join As New DAOSqlJoin(sql)

                ' The inner join chain runs from the calls through BillingPeriodRun and
                ' BillingPeriod to BillingFiscalYear. The final WHERE needs BillingPeriodRun for
                ' Release_Date, and the apply needs BillingFiscalYear for its fiscal year test.
                join.AddInnerJoin(qs.BillingPeriodImportedCalls.TableName, qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID), qs.BillingPeriodRun.TableName, qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID), True)
                join.AddInnerJoin(qs.BillingPeriodRun.TableName, qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), qs.BillingPeriod.TableName, qs.BillingPeriod.Fn(BillingPeriod.Fields.GUID), False)
                join.AddInnerJoin(qs.BillingPeriod.TableName, qs.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), qs.BillingFiscalYear.TableName, qs.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID), False)

                ' For each call row, the apply returns at most one row (TOP 1). It starts at a
                ' customer code, joins through its account association and account and through its
                ' billed assignment association and assignment, and left-joins OrgData. A match
                ' needs the assignment's Item_Number_or_Name to equal the call's Extension, the
                ' account's fiscal year to equal the call's, and both associations' start and end
                ' dates to be null or to bracket the invoice date. For example, an association
                ' ending the day before the invoice date is rejected. Placeholders {0}–{35} must
                ' stay aligned with the argument order.
                Dim apply As String = String.Format(" OUTER APPLY
	(
		SELECT TOP 1 {0}, 
                {1},
                {2}
			FROM {3}
			INNER JOIN {4} ON {5} = {6}
			INNER JOIN {7} ON {8} = {9}
			INNER JOIN {10} ON {11} = {12}
			INNER JOIN {13} ON {14} = {15}
            LEFT JOIN {16} ON {17} = {18}
			WHERE
				{19} = {20}
                AND {21} = {22}
				AND ({23} IS NULL 
					OR {24} <= cast({25} as datetime))
				AND ({26} IS NULL 
					OR {27} >= cast({28} as datetime))
                AND ({29} IS NULL 
                    OR {30} <= cast({31} as datetime))
                AND ({32} IS NULL 
				    OR {33} >= cast({34} as datetime))
    ) AS {35}", qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
                                             qs.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code, True),
                                             qs.OrgData.Fn(OrgData.Fields.Organization_Name, True),
                                             qs.BillingCustomerCode.TableName,
                                             qs.CustomerCodeAccountAssoc.TableName,
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
                                             qs.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
                                             qs.BillingAccount.TableName,
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True),
                                             qs.BillingAccount.Fn(BillingAccount.Fields.GUID, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.TableName,
                                             qs.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID, True),
                                             qs.BilledAssignment.TableName,
                                             qs.BilledAssignment.Fn(BilledAssignment.Fields.GUID, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID, True),
                                             qs.OrgData.TableName,
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID, True),
                                             qs.OrgData.Fn(OrgData.Fields.GUID, True),
                                             qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Extension, True),
                                             qs.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True),
                                             qs.BillingAccount.Fn(BillingAccount.Fields.FiscalYearGUID, True),
                                             qs.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                                             qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Invoice_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                                             qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Invoice_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
                                             qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Invoice_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
                                             qs.BillingPeriodImportedCalls.Fn(BillingPeriodImportedCalls.Fields.Invoice_Date, True),
                                             qs.OuterQueryName)

                sql.Append(apply)

                ' Drops calls for which the apply found no association, even when the call carries
                ' its own CustomerCodeGUID, and calls whose billing run has no Release_Date.
                sql.Append(String.Format(" WHERE {0}.{1} IS NOT NULL 
                        AND {2} IS NOT NULL ", qs.OuterQueryName,
                                                                    qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, False),
                                                                    qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Release_Date, True)
                                                                    ))


                Return sql.ToString

            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.Cost, True) gives
        ''' "CustomerCodeExpectedChargeDetail_ImportedCalls.Cost", and with False gives "Cost". The
        ''' prefix is literal text and does not read ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                If includeViewName = True Then

                    Return ("CustomerCodeExpectedChargeDetail_ImportedCalls." + whichField.ToString)

                End If

                Return whichField.ToString

            End Get
        End Property


        ''' <summary>
        ''' Holds the column collection; ViewFields or ViewFieldItem fills it on first use, and the
        ''' instance reuses it after that.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields

            End Get
        End Property

        ''' <summary>
        ''' Looks up a column by its Fields member name. GUID and Customer_Code are not entries
        ''' here, because GetFields never adds them.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get

                If IsNothing(m_DbFields) Then m_DbFields = ViewFields

                Return m_DbFields(whichField.ToString)

            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Member names serve as the view's column aliases and as the keys ViewFieldItem searches
        ''' for, so renaming a member changes both.
        ''' </summary>
        Public Enum Fields
            Item_Number_or_Name
            Vendor_Name
            Organization_Name
            Fiscal_Year_Name
            FiscalYearGUID
            Billing_Start_Date
            BillingPeriodGUID
            Cost
            GUID
            Customer_Code
        End Enum
    End Class

End Class

End Namespace
