''' <summary>
''' Fills a dataset with billing-account dropdown choices for one site, optionally narrowed to one
''' organization. GetDropDowns flags the target column as a dropdown and runs the command from
''' GetDropDownCommand. It then loads the reader into a new table named after that field, with each
''' row pairing the GUID (ValueKEY) and the account number (DataVALUE).
''' </summary>
Public Class BillingAccountBySiteAndOrg

	Public Sub GetDropDowns(ByVal ds As DataSet, ByVal tableName As String, ByVal fieldName As String, ByVal siteGuid As Guid, ByVal orgGuid As Guid)
		Common.Display.Properties.ColumnIsDropdown(ds.Tables(tableName).Columns(fieldName)) = True
		Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

		Dim cmd As System.Data.Common.DbCommand = GetDropDownCommand(dao, siteGuid, orgGuid)
		Dim dr As System.Data.Common.DbDataReader = dao.DB.ExecuteReader(cmd)
           ' This adds a table by name, so calling it twice on one dataset for the same field
           ' would hit a duplicate table name.
           ds.Tables.Add(Unique.CAIRS.DAO.DropDowns.DropDownTableName(fieldName))
           ds.Tables(Unique.CAIRS.DAO.DropDowns.DropDownTableName(fieldName)).Load(dr)
	End Sub

	Private Function GetDropDownCommand(ByVal dao As DAOHelper, ByVal siteGuid As Guid, ByVal orgGuid As Guid) As System.Data.Common.DbCommand
		Dim cb As New DAOHelper.DAOCommandBuilder(dao)
		cb.AddRawSQLText("SELECT " & Common.Schema.View.BillingAccountBySiteAndOrg.Fields.GUID.ToString & " AS ValueKEY")
		cb.AddRawSQLText(", " & Common.Schema.View.BillingAccountBySiteAndOrg.Fields.Account_Number.ToString & " AS DataVALUE FROM BillingAccountBySiteAndOrg WHERE " & Common.Schema.View.BillingAccountBySiteAndOrg.Fields.SiteGuid.ToString & " = ")
           cb.AddSQLParameter(Common.Schema.View.BillingAccountBySiteAndOrg.Fields.SiteGuid.ToString, siteGuid, Data.DbType.Guid)
		' Guid.Empty skips the organization filter, which returns every account for the site.
		If orgGuid <> Guid.Empty Then
			cb.AddRawSQLText(" AND " & Common.Schema.View.BillingAccountBySiteAndOrg.Fields.OrgGUID.ToString & " = ")
               cb.AddSQLParameter(Common.Schema.View.BillingAccountBySiteAndOrg.Fields.OrgGUID.ToString, orgGuid, Data.DbType.Guid)
		End If

		Return cb.BuildDbCommand(True)
	End Function

End Class
