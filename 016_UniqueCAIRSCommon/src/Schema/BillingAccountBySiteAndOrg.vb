' Builds the SQL text for a view that lists billing accounts together with their site and
' organization associations, and reports the action classes tied to the view.
' CreateViewSelectQueryText walks ViewFields to form the column list. It then appends the account
' table and two left outer joins, both keyed on the account GUID. GetMetaProperties returns a new
' object holding two action class names.
Namespace Schema
	Partial Public Class View
		Partial Public Class BillingAccountBySiteAndOrg
			Implements IClsDatabaseView, Utilities.IClsDataDefinition
			''' <summary>
			''' A new MetaSchemaProperties is built on each call, with the two names added in this
			''' order.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim Result As New Meta.DBSchema.MetaSchemaProperties
				Result.ActionClass.Add("BillingAccount")
				Result.ActionClass.Add("BilledAssignmentAccount")
				Return Result
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' These instances are used only for their table names and column names in the
					' text.
					Dim cBillingAccount As New BillingAccount
					Dim cBillingAccountSiteAssoc As New BillingAccountSiteAssoc
					Dim cBillingAccountOrgAssoc As New BillingAccountOrgAssoc
					' Starts as False, so no comma is written before the first column.
					Dim nextColumn As Boolean
					Dim sqlQueryText As New System.Text.StringBuilder(1500)
					sqlQueryText.Append("SELECT ")
					' A comma goes before every column except the first.
					For Each c As DBField In ViewFields
						If nextColumn Then sqlQueryText.Append(",")
						sqlQueryText.Append(c.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						nextColumn = True
					Next
					' FROM, [ON] and EQUAL are text pieces from the enclosing class, placed
					' between the names.
					sqlQueryText.Append(FROM)
					sqlQueryText.Append(cBillingAccount.TableName)
					' Sites and organizations are each joined straight from the account, so an
					' account with 3 sites and 2 organizations gives 3 × 2 = 6 rows. An account
					' with neither gives one row with null association columns.
					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cBillingAccountSiteAssoc.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cBillingAccount.Fn(cBillingAccount.Fields.GUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cBillingAccountSiteAssoc.Fn(cBillingAccountSiteAssoc.Fields.BillingAccountGUID, True))
					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cBillingAccountOrgAssoc.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cBillingAccount.Fn(cBillingAccount.Fields.GUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cBillingAccountOrgAssoc.Fn(cBillingAccountOrgAssoc.Fields.BillingAccountGUID, True))
					Return sqlQueryText.ToString
				End Get
			End Property

		End Class
	End Class
End Namespace
