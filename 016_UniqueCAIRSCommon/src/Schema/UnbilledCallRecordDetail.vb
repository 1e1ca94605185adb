' Defines a view that pairs each child BilledAssignment with its parent assignment, the
' BilledAssignmentAccounts rows attached to that parent, and the billing account's number.
' CreateViewSelectQueryText writes the column list and the nested right outer joins by hand, using
' BilledAssignmentParent as the alias for the parent copy of BilledAssignment. GetFields describes
' the same fourteen columns in the same order for callers. ViewFields caches that description in
' m_DbFields and ViewFieldItem looks columns up by their Fields names, so the enum, the SELECT
' aliases and the DBField aliases must stay in step.
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

	' serves as the detail DetailAction for both the BAS and the parent set
	' the prefix of fields which are from the set association are named Set_FieldName (such as Set_Delete_Date)
	Partial Public Class UnbilledCallRecordDetail
		Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' Member names serve both as column aliases in the SELECT text and as lookup keys in
		''' ViewFieldItem.
		''' </summary>
		Enum Fields
			parentGUID			   ' Serves as BilledAssignmentGUID for the parent BilledAssignment record
			childGUID			' serves as BilledAssignmentGUID for the child BilledAssignments set by the parent BACs
			BASAccountGUID
			Directory_Number
			Set_Primary_Directory_Number
			SiteGUID
			Account_Number
			ChargeType
			Set_Install_Date
			Set_Delete_Date
			Directory_Install_Date
			Directory_Delete_Date
			Billing_Start_Date
			Billing_End_Date
		End Enum

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("ActiveCalls")
			Return metaProps
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim billAcct As New BillingAccount
				Dim bilAssign As New BilledAssignment
				Dim bas As New BilledAssignmentAccounts

				Dim sbSelectQuery As New System.Text.StringBuilder(1500)

				sbSelectQuery.Append("SELECT ")


				'------------------------------
				' build the query
				'------------------------------
				sbSelectQuery.Append("BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.GUID, False) & [AS] & Fields.parentGUID.ToString & ", ")

				sbSelectQuery.Append(bilAssign.Fn(BilledAssignment.Fields.GUID, True) & [AS] & Fields.childGUID.ToString & ", ")


				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.GUID, True) & [AS] & Fields.BASAccountGUID.ToString & ", ")

				sbSelectQuery.Append(bilAssign.Fn(BilledAssignment.Fields.Item_Number_or_Name, True) & [AS] & Fields.Directory_Number.ToString & ", ")

				sbSelectQuery.Append("BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.Item_Number_or_Name, False) & [AS] & Fields.Set_Primary_Directory_Number.ToString & ", ")

				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.SiteGUID, True) & [AS] & Fields.SiteGUID.ToString & ", ")

				sbSelectQuery.Append(billAcct.Fn(BillingAccount.Fields.Account_Number, True) & [AS] & Fields.Account_Number.ToString & ", ")

				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.ChargeType, True) & [AS] & Fields.ChargeType.ToString & ", ")

				sbSelectQuery.Append("BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.Install_Date, False) & [AS] & Fields.Set_Install_Date.ToString & ", ")
				sbSelectQuery.Append("BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.Delete_Date, False) & [AS] & Fields.Set_Delete_Date.ToString & ", ")

				sbSelectQuery.Append(bilAssign.Fn(BilledAssignment.Fields.Install_Date, True) & [AS] & Fields.Directory_Install_Date.ToString & ", ")

				sbSelectQuery.Append(bilAssign.Fn(BilledAssignment.Fields.Delete_Date, True) & [AS] & Fields.Directory_Delete_Date.ToString & ", ")

				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True) & [AS] & Fields.Billing_Start_Date.ToString & ", ")

				' The last column has no trailing comma, so a column added after it needs a
				' separator added here.
				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True) & [AS] & Fields.Billing_End_Date.ToString)
				sbSelectQuery.Append(FROM)

				' RIGHT OUTER JOIN BilledAssignmentAccounts ON BillingAccount.GUID = BilledAssignmentAccounts.BillingAccountGUID 
				sbSelectQuery.Append(billAcct.TableName)

				' BillingAccount is the leftmost table of a chain of right outer joins, so
				' assignment rows are kept even with no billing account, and Account_Number then
				' comes back NULL.
				sbSelectQuery.Append(RIGHTOUTERJOIN & bas.TableName & [ON])

				sbSelectQuery.Append(billAcct.Fn(BillingAccount.Fields.GUID, True) & EQUAL & bas.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True))

				' RIGHT OUTER JOIN BilledAssignment ON BilledAssignmentParent.GUID = BilledAssignment.ParentGUID
				sbSelectQuery.Append(RIGHTOUTERJOIN & bilAssign.TableName & " AS BilledAssignmentParent")

				' Nested join: this joins BilledAssignment, the child, to BilledAssignmentParent,
				' and the ON appended next closes the outer join of the account rows to that pair.
				' Every child row survives, with NULL parent, account and billing columns where no
				' match exists.
				sbSelectQuery.Append(RIGHTOUTERJOIN & bilAssign.TableName & [ON])
				sbSelectQuery.Append("BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.GUID, False) & EQUAL & bilAssign.Fn(BilledAssignment.Fields.ParentGUID, True))


				' Attaches the BilledAssignmentAccounts rows to the parent assignment rather than
				' the child, so each child takes its parent's billing accounts; a parent with two
				' account rows yields two rows for each child.
				sbSelectQuery.Append([ON])
				sbSelectQuery.Append(bas.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True) & " = " & "BilledAssignmentParent." & bilAssign.Fn(BilledAssignment.Fields.GUID, False))

				' need to restrict to only the parent item
				sbSelectQuery.Append(WHERE)
				' The condition tests the unaliased BilledAssignment rows, the child side, against
				' the byte value of ItemType.SetMain.
				sbSelectQuery.Append(bilAssign.Fn(BilledAssignment.Fields.Item_Type, True) & EQUAL & CByte(DTO.Table.BilledAssignment.ItemType.SetMain))

				Return sbSelectQuery.ToString()
			End Get
		End Property

		''' <summary>
		''' Returns the bare alias; unlike Fn in the other views, there is no option to add the view
		''' name as prefix.
		''' </summary>
		Public ReadOnly Property Fn(whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Builds the column list on first access and reuses it afterwards.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Columns taken from a real table record that table and its column. Columns read through
		''' the BilledAssignmentParent alias, and SiteGUID, use an empty table name with the alias
		''' as the column name.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim billAssign As New BilledAssignment
			Dim billAcctBas As New BilledAssignmentAccounts
			Dim billAcct As New BillingAccount

			m_DbFields = New DBFieldCollection


			m_DbFields.Add(New DBField(String.Empty, Fields.parentGUID.ToString, Fields.parentGUID.ToString, GetType(System.Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(billAssign.TableName, billAssign.Fn(BilledAssignment.Fields.GUID, False), Fields.childGUID.ToString, GetType(System.Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(billAcctBas.TableName, billAcctBas.Fn(BilledAssignmentAccounts.Fields.GUID, False), Fields.BASAccountGUID.ToString, GetType(System.Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			m_DbFields.Add(New DBField(billAssign.TableName, billAssign.Fn(BilledAssignment.Fields.Item_Number_or_Name, False), Fields.Directory_Number.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(String.Empty, Fields.Set_Primary_Directory_Number.ToString, Fields.Set_Primary_Directory_Number.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			' SiteGUID passes Site.GUIDRelationship(Nothing, False) in the argument position that
			' every other field here leaves as Nothing.
			m_DbFields.Add(New DBField(String.Empty, Fields.SiteGUID.ToString, Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship(Nothing, False), Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(billAcct.TableName, billAcct.Fn(BillingAccount.Fields.Account_Number, False), Fields.Account_Number.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			' ChargeType is read as a Byte straight from BilledAssignmentAccounts.
			m_DbFields.Add(New DBField(billAcctBas.TableName, billAcctBas.Fn(BilledAssignmentAccounts.Fields.ChargeType, False), Fields.ChargeType.ToString, GetType(Byte), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			m_DbFields.Add(New DBField(String.Empty, Fields.Set_Install_Date.ToString, Fields.Set_Install_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(String.Empty, Fields.Set_Delete_Date.ToString, Fields.Set_Delete_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			m_DbFields.Add(New DBField(billAssign.TableName, billAssign.Fn(BilledAssignment.Fields.Install_Date, False), Fields.Directory_Install_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(billAssign.TableName, billAssign.Fn(BilledAssignment.Fields.Delete_Date, False), Fields.Directory_Delete_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			m_DbFields.Add(New DBField(billAcctBas.TableName, billAcctBas.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, False), Fields.Billing_Start_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(billAcctBas.TableName, billAcctBas.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, False), Fields.Billing_End_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			Return m_DbFields

		End Function


		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				' populate the list if it hasn't already been done
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields

				' The key is the alias given as the third DBField argument in GetFields, which is
				' the Fields name.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
	End Class
End Class
End Namespace
