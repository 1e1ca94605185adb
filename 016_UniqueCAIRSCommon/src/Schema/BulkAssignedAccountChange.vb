' Defines the BulkAssignedAccountChange view, which lists billed assignment account rows with
' their assignment's item and the latest bill-to date of their billing account. GetFields tags
' each column with a GROUP BY or aggregate role. CreateViewSelectQueryText uses those roles for
' both the SELECT list and the GROUP BY clause, so the two stay in step. ViewFields caches the
' columns in m_DbFields, which ViewFieldItem and the query both read.
Namespace Schema
	Partial Public Class View
		Partial Public Class BulkAssignedAccountChange
			Implements IClsDatabaseView, Utilities.IClsDataDefinition
			''' <summary>
			''' Names BillingAccount and BilledAssignmentAccount as the action classes in this
			''' view's metadata.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim Result As New Meta.DBSchema.MetaSchemaProperties
				Result.ActionClass.Add("BillingAccount")
				Result.ActionClass.Add("BilledAssignmentAccount")
				Return Result
			End Function

			''' <summary>
			''' The query is grouped per account row (its GUID, and the item name it is ordered by).
			''' Bill_To_Date takes MAX, so it is the latest bill-to date over the joined history
			''' rows, and the other columns take MIN.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim cBilledAssignment As New BilledAssignment
				Dim cBilledAssignmentAccounts As New BilledAssignmentAccounts
				Dim cBilledHistory As New BilledHistory
				Dim mFields As New DBFieldCollection()
				With mFields
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.GroupBy))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, GetType(String), Nothing, DBField.SqlAggregateType.GroupBy))
					' Item_Type and ChargeType carry their drop-down definitions, so the stored
					' byte can be shown through those lists. The GUID columns below carry
					' relationships to their target tables instead.
					.Add(New DBField(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Type), Fields.Item_Type.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.MIN, BilledAssignment.ItemTypeDropDown))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.ChargeType), Fields.ChargeType.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.MIN, BilledAssignmentAccounts.ChargeTypeDropDown))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship, DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, GetType(System.Guid), SubscriberMain.GUIDRelationship, DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(System.Guid), OrgData.GUIDRelationship, DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, GetType(System.Guid), BillingAccount.GUIDRelationship(True), DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.MIN))
					.Add(New DBField(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.MIN))
					' Bill_To_Date is the only column read from the history table; every other
					' column comes from the account or assignment rows.
					.Add(New DBField(cBilledHistory.TableName, cBilledHistory.Fn(cBilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.MAX))
				End With
				Return mFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim cBilledAssignment As New BilledAssignment
					Dim cBilledAssignmentAccounts As New BilledAssignmentAccounts
					Dim cBilledHistory As New BilledHistory
					Dim sqlQueryText As New System.Text.StringBuilder(sqlTextCapacity)
					' The same ViewFields collection feeds this SELECT and the GROUP BY below, so
					' a column added in GetFields reaches both clauses through its aggregate type.
					sqlQueryText.Append(CreateSelectClause(ViewFields, databaseType, , , , True))
					sqlQueryText.Append(FROM)
					' Account rows are linked to their billed assignment through SQLInnerJoin on
					' the assignment GUID, so account rows without an assignment are left out.
					sqlQueryText.Append(SQLInnerJoin(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.GUID), cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.BilledAssignmentGUID), True))
					' History is matched on billing account, not on the assignment. Each account
					' row therefore repeats once per history row of its billing account before
					' grouping by the account GUID folds the copies together. For example, three
					' history rows give three joined rows that group to one, whose Bill_To_Date is
					' the latest of the three. An account with no history keeps its row, with a
					' null Bill_To_Date.
					sqlQueryText.Append(SQLLeftOuterJoin(cBilledAssignmentAccounts.TableName, cBilledAssignmentAccounts.Fn(cBilledAssignmentAccounts.Fields.BillingAccountGUID), cBilledHistory.TableName, cBilledHistory.Fn(cBilledHistory.Fields.BillingAccountGUID)))
					sqlQueryText.Append(CreateGroupByClause(ViewFields, databaseType))
					' Ordering uses the table-qualified item name, which is allowed only because
					' that column is in the GROUP BY; turning it into an aggregate would break
					' this clause.
					sqlQueryText.Append(ORDERBY)
					sqlQueryText.Append(cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Number_or_Name, True))
					Return sqlQueryText.ToString
				End Get
			End Property

			''' <summary>
			''' With includeViewName the result is, for example,
			''' BulkAssignedAccountChange.Bill_To_Date; otherwise it is only the enum name.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then Return "BulkAssignedAccountChange." & whichField.ToString
					Return whichField.ToString
				End Get
			End Property
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			Public Enum Fields
			    GUID
			    BilledAssignmentGUID
			    Item_Number_or_Name
			    Item_Type
			    ChargeType
			    SiteGUID
			    SubscriberGUID
			    OrganizationGUID
			    BillingAccountGUID
			    Billing_Start_Date
			    Billing_End_Date
			    Bill_To_Date
			End Enum
		End Class
	End Class
End Namespace
