' Produces the SELECT text for a view that gives each billed-history row the due date of the same
' account's previous bill. The outer query reads BilledHistory under the alias from
' TnHistoryRenamed. CreateLastDueDateFieldCaseQuery adds a correlated subquery over the same table
' without an alias. ViewFields caches the field list in m_DbFields, and CreateViewSelectQueryText
' rewrites the table name of those cached fields before building the select clause, so it both
' relies on the cache and changes it.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalBillLastDueDate
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties()
			properties.ActionClass.Add("BillingAccount")
			properties.ActionClass.Add("Subscribers")
			Return properties
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim tableBillingHistory As New BilledHistory

				' Every cached field is pointed at the _1 alias, including Last_Due_Date, which
				' had no table. Repeated calls set the same value, and after the first call
				' ViewFields reports the alias as each field's table name.
				For Each field As DBField In ViewFields
					field.TableName = TnHistoryRenamed(tableBillingHistory)
				Next

				Dim sb As New StringBuilder(1024)
				Dim displayFields As New DBFieldCollection
				' Last_Due_Date is handed to CreateSelectClause separately from the full field
				' list. Its value comes from the subquery appended after the comma.
				displayFields.Add(ViewFieldItem(Fields.Last_Due_Date))

				sb.Append(CreateSelectClause(ViewFields, databaseType, displayFields, Nothing))
				sb.Append(",")
				' The subquery text is built the same way whatever databaseType is passed and uses
				' TOP(1).
				sb.Append(CreateLastDueDateFieldCaseQuery(tableBillingHistory))

				sb.Append(FROM)
				sb.Append(tableBillingHistory.TableName)
				sb.Append([AS])
				sb.Append(TnHistoryRenamed(tableBillingHistory))

				Return sb.ToString()
			End Get
		End Property

		''' <summary>
		''' The alias is the table name plus "_1", e.g. t becomes t_1. Unqualified columns in the
		''' subquery then bind to its own table, while outer values are reached through t_1.
		''' </summary>
		Private ReadOnly Property TnHistoryRenamed(ByVal schHistory As BilledHistory) As String
			Get
				Return String.Concat(schHistory.TableName, "_1")
			End Get
		End Property


		''' <summary>
		''' With enum names standing in for columns, this builds (SELECT TOP(1) Due_Date FROM t
		''' WHERE (Bill_To_Date &lt; t_1.Bill_To_Date) AND (BillingAccountGUID =
		''' t_1.BillingAccountGUID) ORDER BY Bill_To_Date DESC) AS Last_Due_Date. Take an account
		''' with bills ending P1 &lt; P2 &lt; P3. The P3 row gets P2's due date and the P2 row gets
		''' P1's. The P1 row has no earlier bill, so the subquery yields NULL.
		''' </summary>
		Private Function CreateLastDueDateFieldCaseQuery(ByVal schHistory As BilledHistory) As String
			Dim sb As New StringBuilder(1024)
			sb.Append("(SELECT TOP(1) ")
			sb.Append(schHistory.Fn(BilledHistory.Fields.Due_Date))
			sb.Append(FROM)
			sb.Append(schHistory.TableName)
			sb.Append(WHERE)
			sb.Append("(")
			sb.Append(schHistory.Fn(BilledHistory.Fields.Bill_To_Date))
			' The strict less-than leaves out the row's own bill and any bill with the same end
			' date.
			sb.Append(" < ")
			sb.Append(TnHistoryRenamed(schHistory))
			sb.Append(".")
			sb.Append(schHistory.Fn(BilledHistory.Fields.Bill_To_Date))
			sb.Append(")")
			sb.Append([AND])
			sb.Append("(")
			sb.Append(schHistory.Fn(BilledHistory.Fields.BillingAccountGUID))
			sb.Append(EQUAL)
			sb.Append(TnHistoryRenamed(schHistory))
			sb.Append(".")
			sb.Append(schHistory.Fn(BilledHistory.Fields.BillingAccountGUID))
			sb.Append(")")
			' Descending order combined with TOP(1) selects the latest of the earlier bills.
			sb.Append(ORDERBY)
			sb.Append(schHistory.Fn(BilledHistory.Fields.Bill_To_Date))
			sb.Append(" DESC")
			sb.Append(")")
			sb.Append([AS])
			sb.Append(Fn(Fields.Last_Due_Date))
			Return sb.ToString

		End Function


		''' <summary>
		''' Returns the enum member name, prefixed with ViewNameShared and a dot when
		''' includeViewName is True. Fields.Last_Due_Date gives "Last_Due_Date", which becomes the
		''' subquery's alias.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return String.Concat(ViewNameShared, ".", whichField.ToString())
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			Dim tableBillingHistory As New BilledHistory
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(tableBillingHistory.TableName, tableBillingHistory.Fn(BilledHistory.Fields.GUID), Fields.BilledHistoryGUID.ToString(), GetType(Guid)))
			m_DbFields.Add(New DBField(tableBillingHistory.TableName, tableBillingHistory.Fn(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString(), GetType(Guid)))
			' Table and column are empty because the value is computed by the subquery rather than
			' read from a column. CreateViewSelectQueryText still sets this field's table name to
			' the alias.
			m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Last_Due_Date.ToString(), GetType(System.DateTime)))
			Return m_DbFields
		End Function

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Member order differs from the order of the field list, but lookups go by name, so the
		''' order has no effect.
		''' </summary>
		Public Enum Fields
		    Last_Due_Date
		    BilledHistoryGUID
		    BillingAccountGUID
		End Enum
	End Class

End Class
End Namespace
