' Pairs each billing charge with at most one expected owner: the customer code and organization
' whose billed assignment matches the charge's item and whose account and assignment date windows
' contain the charge's invoice date. GetFields declares the output columns. The charge GUID comes
' from the charge table and the other five come from the OwnershipQuery alias.
' CreateViewSelectQueryText builds the select list from those fields, joins charge to run to
' period, and then appends an OUTER APPLY subquery under that alias. ViewFields caches the field
' list in m_DbFields, and Fn and ViewFieldItem address columns by Fields enum names.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Utility
Imports Unique.Utilities.Utility.EnumerationMod

Namespace Schema

	Partial Public Class View

		Partial Public Class BillingPeriodChargeExpectedOwnership
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Every field except the charge GUID names OwnershipQuery as its source, so each of
			''' those columns must also appear in the inner SELECT of the OUTER APPLY. Otherwise the
			''' outer select list refers to a column the alias does not expose. Column names are
			''' taken from the Fields enum, which keeps ViewFieldItem and Fn in step with this list.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim primeSchema As New QuerySchema
				Dim newFields As New DBFieldCollection

				' Only the three GUID fields get a GUIDRelationship argument; the text fields are
				' added without one.
				newFields.Add(New DBField(primeSchema.Charge.TableOrViewName, primeSchema.Charge.FnGUID, Fields.GUID.ToString, GetType(Guid), _
				  BillingPeriodImportedCharges.GUIDRelationship))
				newFields.Add(New DBField(primeSchema.OwnershipQuery, primeSchema.CustomerCodeAccountAssoc.FnCustomerCodeGUID, Fields.CustomerCodeGUID.ToString, GetType(Guid), _
				 BillingCustomerCode.GUIDRelationship))
				newFields.Add(New DBField(primeSchema.OwnershipQuery, primeSchema.BillingCustomerCode.FnCustomerCode, Fields.Customer_Code.ToString, GetType(String)))
				newFields.Add(New DBField(primeSchema.OwnershipQuery, primeSchema.CustomerCodeBilledAssignmentAssoc.FnOrganizationGUID, Fields.OrganizationGUID.ToString, GetType(Guid), _
				 OrgData.GUIDRelationship))
				newFields.Add(New DBField(primeSchema.OwnershipQuery, primeSchema.OrgData.FnOrganizationName, Fields.Organization_Name.ToString, GetType(String)))
				newFields.Add(New DBField(primeSchema.OwnershipQuery, primeSchema.OrgData.FnOrganizationPath, Fields.Organization_Path.ToString, GetType(String)))

				Return newFields
			End Function

			''' <summary>
			''' ViewFields is read first because the select clause is generated from it; the joins
			''' and the OUTER APPLY are then appended after FROM in that order.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim primeSchema As New QuerySchema

					'Build Query
					Dim sInsert As New StringBuilder(1024)
					sInsert.Append(CreateSelectClause(Me.ViewFields, databaseType))
					sInsert.Append(FROM)

					Dim newJoin As New DAOSqlJoin(sInsert)
					' Only the first join passes True. The period join's ON clause uses the run
					' table, so it must come after the run join.
					newJoin.AddInnerJoin(primeSchema.Charge.TableOrViewName, primeSchema.Charge.FnBillingRunGUID, primeSchema.Run.TableOrViewName, primeSchema.Run.FnGUID, True)
					newJoin.AddInnerJoin(primeSchema.Run.TableOrViewName, primeSchema.Run.FnBillingPeriodGUID, primeSchema.Period.TableOrViewName, primeSchema.Period.FnGUID, False)
					' The subquery is correlated per charge row: it matches the charge's item
					' number or name to a billed assignment and the account's fiscal year to the
					' period's. TOP 1 keeps at most one ownership row, and OUTER APPLY keeps
					' charges with no match, with NULL ownership columns. Each date test uses one
					' column twice: {25} and {26} receive the account association start date and
					' {27} the invoice date, giving (start IS NULL OR start <= cast(invoice AS
					' datetime)), so a NULL date leaves that side of the window open. Inserting an
					' argument shifts every later placeholder index.
					sInsert.Append(String.Format(" 
                               OUTER APPLY
                               (SELECT TOP 1 {0}, 
                                    {1}, 
                                    {2},
                                    {3},
                                    {4}
                               FROM            {5} 
                                    INNER JOIN {6} 
                                        ON {7} = {8} 
                                    INNER JOIN {9} 
                                        ON {10} = {11}
                                    INNER JOIN {12} 
                                        ON {13} = {14} 
                                    INNER JOIN {15} 
                                        ON {16} = {17} 
                                    LEFT OUTER JOIN {18} 
                                        ON {19} = {20}
                               WHERE {21} = {22}
                                    AND {23} = {24} 
                                    AND ({25} IS NULL OR {26} <= cast({27} AS datetime)) 
                                    AND ({28} IS NULL OR {29} >= cast({30} AS datetime)) 
                                    AND ({31} IS NULL OR {32} <= cast({33} AS datetime)) 
                                    AND ({34} IS NULL OR {35} >= cast({36} AS datetime))) 
                               AS {37} ",
					primeSchema.CustomerCodeAccountAssoc.FnCustomerCodeGUID(True), primeSchema.BillingCustomerCode.FnCustomerCode(True), _
					primeSchema.OrgData.FnOrganizationName(True), primeSchema.CustomerCodeBilledAssignmentAssoc.FnOrganizationGUID(True), _
					primeSchema.OrgData.FnOrganizationPath(True), primeSchema.BillingCustomerCode.TableOrViewName, _
					primeSchema.CustomerCodeAccountAssoc.TableOrViewName, primeSchema.CustomerCodeAccountAssoc.FnCustomerCodeGUID(True), _
					primeSchema.BillingCustomerCode.FnGUID(True), primeSchema.BillingAccount.TableOrViewName, _
					primeSchema.CustomerCodeAccountAssoc.FnBillingAccountGUID(True), primeSchema.BillingAccount.FnGUID(True), _
					primeSchema.CustomerCodeBilledAssignmentAssoc.TableOrViewName, primeSchema.BillingCustomerCode.FnGUID(True), _
					primeSchema.CustomerCodeBilledAssignmentAssoc.FnCustomerCodeGUID(True), primeSchema.BilledAssignment.TableOrViewName, _
					primeSchema.BilledAssignment.FnGUID(True), primeSchema.CustomerCodeBilledAssignmentAssoc.FnBilledAssignmentGUID(True), _
					primeSchema.OrgData.TableOrViewName, primeSchema.CustomerCodeBilledAssignmentAssoc.FnOrganizationGUID(True), primeSchema.OrgData.FnGUID(True), _
					primeSchema.Charge.FnItemNumberorName(True), primeSchema.BilledAssignment.FnItemNumberorName(True), _
					primeSchema.BillingAccount.FnFiscalYearGUID(True), primeSchema.Period.FnFiscalYearGUID(True), _
					primeSchema.CustomerCodeAccountAssoc.FnBillingStartDate(True), primeSchema.CustomerCodeAccountAssoc.FnBillingStartDate(True), primeSchema.Charge.FnInvoiceDate(True), _
					primeSchema.CustomerCodeAccountAssoc.FnBillingEndDate(True), primeSchema.CustomerCodeAccountAssoc.FnBillingEndDate(True), primeSchema.Charge.FnInvoiceDate(True), _
					primeSchema.CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True), primeSchema.CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True), primeSchema.Charge.FnInvoiceDate(True), _
					primeSchema.CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True), primeSchema.CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True), primeSchema.Charge.FnInvoiceDate(True), _
					primeSchema.OwnershipQuery))

					Return sInsert.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the enum member's name, optionally prefixed with the view name; for example,
			''' Fn(Fields.Customer_Code, True) yields the view name followed by ".Customer_Code".
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewNameShared & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Built once and cached in m_DbFields; later calls, including those from
			''' ViewFieldItem, reuse the same collection.
			''' </summary>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' The lookup by member name works because GetFields names each column with the
			''' matching Fields member.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Member names are both the view's column names and the lookup keys, so renaming one
			''' changes the generated column and the key ViewFieldItem searches for.
			''' </summary>
			Public Enum Fields
			    GUID
			    CustomerCodeGUID
			    Customer_Code
			    OrganizationGUID
			    Organization_Name
			    Organization_Path
			End Enum
		End Class

	End Class

End Namespace
