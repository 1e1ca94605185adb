' Builds the SQL and metadata for a view of imported charge costs from released billing runs, each
' tagged with the customer code and organization in effect on its invoice date. GetFields defines
' the plain columns, ViewFields caches them, and CreateViewSelectQueryText wraps them in a SELECT
' over the charge, billing run, period and fiscal year tables. An OUTER APPLY then finds one
' customer code whose billed assignment item equals the charge's item and whose account and
' association dates fit the charge. GetMetaProperties describes how the view's columns link to
' other schema objects. Fn and ViewFieldItem address columns through the Fields enum.
Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CoreBase.PlugIns
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View

    Partial Public Class CustomerCodeExpectedChargeDetail_ImportedCharges
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, listing action classes, column
        ''' relationships and the display columns.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

            Dim p As New MetaSchemaProperties

            ' ActionClass entries are plain strings, so the compiler does not check them, unlike
            ' the NameOf targets below.
            p.ActionClass.Add("BillingAccount")
            p.ActionClass.Add("BillingCustomerCode")


            ' GUID, FiscalYearGUID and BillingPeriodGUID are each registered as a GUID key into
            ' the schema class named by NameOf.
            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.GUID, False), NameOf(BillingCustomerCode)))


            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.FiscalYearGUID, False), NameOf(BillingFiscalYear)))
            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.BillingPeriodGUID, False), NameOf(BillingPeriod)))

            ' Item_Number_or_Name gets two value-based links, one to
            ' BilledAssignment.Item_Number_or_Name and one to NumberPlanListing.Directory_Number;
            ' here the target classes are given as string literals.
            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.Item_Number_or_Name, False), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.Item_Number_or_Name, False), "NumberPlanListing", NumberPlanListing.Fields.Directory_Number.ToString))

            ' Customer_Code is displayed before Fiscal_Year_Name.
            p.PrimaryDisplayFieldList.Add(Fn(Fields.Customer_Code, False))
            p.PrimaryDisplayFieldList.Add(Fn(Fields.Fiscal_Year_Name, False))


            Return p

        End Function

        ''' <summary>
        ''' Lists the plain output columns keyed by Fields names; GUID and Customer_Code are absent,
        ''' because the select text adds them as ISNULL expressions.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim qs As New QuerySchema
            Dim dbFields As New DBFieldCollection

            dbFields.Add(qs.BillingPeriodImportedCharges(BillingPeriodImportedCharges.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            dbFields.Add(qs.BillingPeriodImportedCharges(BillingPeriodImportedCharges.Fields.Vendor_Name), Fields.Vendor_Name.ToString)

            ' Organization_Name is read from the apply's output under qs.OuterQueryName, typed
            ' String by hand. It can be null when no OrgData row matches the billed assignment
            ' association.
            dbFields.Add(New DBField(qs.OuterQueryName, qs.OrgData.Fn(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, GetType(System.String)))


			dbFields.Add(qs.BillingFiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString)

            ' FiscalYearGUID, Billing_Start_Date and BillingPeriodGUID are reachable only through
            ' the inner joins, so a charge lacking a run, period or fiscal year row is excluded.
            dbFields.Add(qs.BillingPeriod(BillingPeriod.Fields.FiscalYearGUID), Fields.FiscalYearGUID.ToString)
            dbFields.Add(qs.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
            dbFields.Add(qs.BillingPeriodRun(BillingPeriodRun.Fields.BillingPeriodGUID), Fields.BillingPeriodGUID.ToString)


            dbFields.Add(qs.BillingPeriodImportedCharges(BillingPeriodImportedCharges.Fields.Cost), Fields.Cost.ToString)


            Return dbFields

        End Function


        ''' <summary>
        ''' Order matters: generated columns, the two ISNULL columns, FROM with the joins, the OUTER
        ''' APPLY, then the WHERE that refers to the apply's alias. The databaseType argument
        ''' reaches only CreateSelectClause.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.enumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim qs As New QuerySchema
                Dim sql As New StringBuilder(1024)

                sql.Append(View.CreateSelectClause(ViewFields, databaseType))

				sql.Append(",")
				' GUID takes the charge's own CustomerCodeGUID when set, otherwise the apply's
				' CustomerCodeGUID; the leading comma separates it from the generated column list.
				sql.Append(String.Format("ISNULL({0},  {1}.{2} ) AS {3}", qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.CustomerCodeGUID, True), qs.OuterQueryName, qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, False), Fields.GUID.ToString))

				sql.Append(",")
				' Example: a charge with no Customer_Code of its own but a matched association
				' reports the BillingCustomerCode.Customer_Code found by the apply.
				sql.Append(String.Format("ISNULL({0}, {1}.{2}) AS {3}", qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Customer_Code, True), qs.OuterQueryName, qs.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code, False), Fields.Customer_Code.ToString))
                sql.Append(FROM)

                Dim join As New DAOSqlJoin(sql)

                ' Joins charges to BillingPeriodRun by run GUID, then to BillingPeriod and
                ' BillingFiscalYear; the WHERE and the apply depend on these tables being present.
                join.AddInnerJoin(qs.BillingPeriodImportedCharges.TableName, qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID), qs.BillingPeriodRun.TableName, qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID), True)
                join.AddInnerJoin(qs.BillingPeriodRun.TableName, qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), qs.BillingPeriod.TableName, qs.BillingPeriod.Fn(BillingPeriod.Fields.GUID), False)
                join.AddInnerJoin(qs.BillingPeriod.TableName, qs.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), qs.BillingFiscalYear.TableName, qs.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID), False)


                ' Runs once per charge and keeps at most one row. It walks from the customer code
                ' to its account association and account and to its billed assignment association
                ' and assignment, with OrgData left-joined. It matches on the assignment item
                ' equal to the charge's Item_Number_or_Name, on the account fiscal year equal to
                ' the charge's, and on start and end dates that are null or bracket the cast
                ' Invoice_Date. An association whose Billing_Start_Date falls after the invoice
                ' date is skipped. Keep the 36 arguments in placeholder order.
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
                                             qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name, True),
                                             qs.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True),
                                             qs.BillingAccount.Fn(BillingAccount.Fields.FiscalYearGUID, True),
                                             qs.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                                             qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                                             qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                                             qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
                                             qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
                                             qs.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
                                             qs.BillingPeriodImportedCharges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True),
                                             qs.OuterQueryName)

                sql.Append(apply)

                ' Keeps only charges for which the apply matched an association and whose billing
                ' run has a Release_Date, so a charge's own CustomerCodeGUID does not keep it in
                ' the view by itself.
                sql.Append(String.Format(" WHERE {0}.{1} IS NOT NULL 
                        AND {2} IS NOT NULL ", qs.OuterQueryName,
                                                                    qs.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, False),
                                                                    qs.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Release_Date, True)
                                                                    ))


                Return sql.ToString

            End Get
        End Property

        ''' <summary>
        ''' Returns the member name, optionally prefixed with the literal
        ''' "CustomerCodeExpectedChargeDetail_ImportedCharges." text; Fn(Fields.GUID, True) gives
        ''' that prefix plus "GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                If includeViewName = True Then

                    Return ("CustomerCodeExpectedChargeDetail_ImportedCharges." + whichField.ToString)

                End If

                Return whichField.ToString

            End Get
        End Property


        ''' <summary>
        ''' Column collection built by GetFields on first access and reused by ViewFields and
        ''' ViewFieldItem for the rest of the instance's life.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields

            End Get
        End Property

        ''' <summary>
        ''' Indexes the cached collection by the member's name after making sure it is loaded; GUID
        ''' and Customer_Code are not among its keys.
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
        ''' Each member's name doubles as a column alias, a lookup key and the name passed to the
        ''' relationship definitions in GetMetaProperties.
        ''' </summary>
        Public Enum Fields
            GUID
            FiscalYearGUID
            BillingPeriodGUID
            Item_Number_or_Name
            Customer_Code
            Fiscal_Year_Name
            Vendor_Name
            Organization_Name
            Billing_Start_Date
            Cost
        End Enum
    End Class

End Class

End Namespace
