' Lists the billing accounts linked to one record through an association table, adds a drop-down
' of selectable billing accounts, and writes edits back. Each method takes the association schema
' as an argument, so one class serves any table that pairs a record GUID with an account GUID.
' DoList reads the record from the model state's "GUID" entry. It builds a new DataSet and stores
' it under "DataSet", then passes it to DoList_AddBillingAccountDropdown. DoUpdate later takes the
' DataSet held under "DataSet" and saves it against the same association table.
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore

''' <summary>
''' Holds no fields, and every method makes its own DAO manager and command builder, so one instance
''' can serve calls for different association tables.
''' </summary>
Public Class DAOAccountAssoc


    Public Sub New()
    End Sub

#Region "Misc Linked Account Assoc Methods"

#Region "List"
    Public Sub DoList(ByVal p_modelState As Utilities.ModelState, ByVal schAssoc As Common.Schema.Interfaces.IClsAccountAssociationSchema)
        ' The "GUID" entry must be a Guid; a value of any other type makes CType throw before any
        ' query is built.
        Dim recordGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        Dim schBillingAccount As New Common.Schema.BillingAccount
        Dim daoManager As IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = daoManager.CreateCommandBuilder

        ' Only the association table's own columns are selected; the billing account table is
        ' joined just to filter and sort.
        cmd.AddSelectClause()
        cmd.AddRawSQLText(schAssoc.TableName)
        cmd.AddRawSQLText(".*")
        cmd.AddFromClause()
        ' With an inner join, an association row whose account GUID matches no billing account is
        ' left out of the list.
        cmd.AddInnerJoin(schAssoc.TableName, schAssoc.AccountGuidFieldName, schBillingAccount.TableName, schBillingAccount.FnGUID, True)
        cmd.AddWhereClause()
        cmd.AddSQLExpression(schAssoc.TableName & "." & schAssoc.RecordGuidFieldName, "=", recordGuid, DbType.Guid)
        cmd.AddOrderByClause()
        ' Rows are sorted by the billing account's data field even though that column is not in
        ' the result.
        cmd.AddRawSQLText(schBillingAccount.FnData)

        Dim dt As Data.DataTable
        Using dbCmd As Data.Common.DbCommand = cmd.BuildDbCommand
            dt = daoManager.FillManager.FillDataTable(dbCmd, schAssoc.TableName)
        End Using

        ' A new DataSet is built on every call, so whatever was under "DataSet" before is replaced
        ' at the store below.
        Dim ds As New Data.DataSet
        ds.Tables.Add(dt)

        Properties.ColumnVisible(dt.Columns("GUID"), True) = False

        p_modelState.HashTable("DataSet") = ds

        ' The drop-down table goes into the same DataSet as the association rows, so both travel
        ' together in the model state.
        DoList_AddBillingAccountDropdown(p_modelState, ds, dt, schAssoc)
    End Sub

    Private Sub DoList_AddBillingAccountDropdown(ByVal p_modelState As Utilities.ModelState, ByVal dsData As Data.DataSet,
                                        ByVal dtAssoc As Data.DataTable,
                                        ByVal schAssoc As Common.Schema.Interfaces.IClsAccountAssociationSchema)

        Dim schBillingAccount As New Common.Schema.BillingAccount
        Dim schBillingAccountOrgAssoc As New Common.Schema.BillingAccountOrgAssoc
        Dim schOrgData As New Common.Schema.OrgData

        ' Caption and visibility are set before the early return below, so they apply even when
        ' the drop-down table already exists.
        Dim acctDataCol As Data.DataColumn = dtAssoc.Columns(schAssoc.AccountGuidFieldName)
        acctDataCol.Caption = Utilities.StringManip.RemoveUnderscoresFromText(schBillingAccount.FnData)
        Properties.ColumnVisible(dtAssoc.Columns(schAssoc.RecordGuidFieldName), True) = False
        Dim ddTableName As String = Common.Display.Properties.DropDownTableName(schAssoc.AccountGuidFieldName)
        ' DataTableCollection.Add rejects a second table with the same name, so the method stops
        ' here when the drop-down is already loaded.
        If dsData.Tables.Contains(ddTableName) Then
            Return
        End If

        Dim schStatus As New View.BillingAccountStatusByMostRecentDateApplied
        Dim daoManager As IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = daoManager.CreateCommandBuilder

        Dim columnList As New List(Of Root.DAOCore.DAODataCommand.ISelectField)
        ' The aliases ValueKEY and DataVALUE give the drop-down its key and display columns; the
        ' organization and operating unit columns keep their own names.
        columnList.Add(Root.DAOCore.DAODataCommand.SelectField.Create(schBillingAccount.FnGUID, "ValueKEY"))
        columnList.Add(Root.DAOCore.DAODataCommand.SelectField.Create(schBillingAccount.FnData, "DataVALUE"))
        columnList.Add(Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schOrgData.FnOrganization))
        columnList.Add(Root.DAOCore.DAODataCommand.SelectField.CreateMatching(schOrgData.FnOperatingUnit))

        cmd.AddSelectClauseWithFieldList(columnList)
        cmd.AddFromClause()
        ' Left outer joins keep accounts with no status row or no organization link. An account
        ' linked to several organizations yields one row per link.
        cmd.AddLeftOuterJoin(schBillingAccount.TableName, schBillingAccount.FnGUID, schStatus.ViewName, schStatus.FnByDateAppliedObjectGuid, True)
        cmd.AddLeftOuterJoin(schBillingAccount.TableName, schBillingAccount.FnGUID, schBillingAccountOrgAssoc.TableName, schBillingAccountOrgAssoc.FnBillingAccountGuid, False)
        cmd.AddLeftOuterJoin(schBillingAccountOrgAssoc.TableName, schBillingAccountOrgAssoc.FnOrgDataGuid, schOrgData.TableName, schOrgData.FnGUID, False)

        cmd.AddWhereClause()
        ' The brackets make the OR apply only to the status test, so the account type condition
        ' after the AND still applies to both branches. The IS NULL branch keeps accounts whose
        ' left join found no status, which the <> test alone would drop.
        cmd.AddRawSQLText("(")
        'Special handling of inactive accounts and their associations.
        'If the status applied is inactive then don't include them in the drop down -although they can be selected for existing
        Dim fnStatus As String = schStatus.FnAttributeData
        cmd.AddSQLExpression(fnStatus, "<>", CByte(2), DbType.Byte)
        cmd.AddOrClause()
        cmd.AddSQLNullExpression(fnStatus, "IS")
        cmd.AddRawSQLText(")")
        cmd.AddAndClause()
        'override the bit switch because inactive billing accounts are getting left associations for some reason
        cmd.AddSQLExpression(New Unique.DTO.Table.BillingAccount.SchemaName().FnAccountType(True), "=", CByte(1), DbType.Byte)
        cmd.AddOrderByClause()
        cmd.AddRawSQLText(schBillingAccount.FnData)

        Using dbCmd As Data.Common.DbCommand = cmd.BuildDbCommand
            Dim dt As Data.DataTable = daoManager.FillManager.FillDataTable(dbCmd, ddTableName)
            ' Custom names are applied to the drop-down table before it joins the DataSet.
            Common.Helpers.DAOCore.FieldCustomization.LoadCustomNamesForDataTable.DoLookup(dt)
            dsData.Tables.Add(dt)
        End Using

        ' These two flags mark the account column as a drop-down whose choices are already in the
        ' DataSet under the drop-down table name.
        Properties.ColumnDropdownIsPreloaded(acctDataCol) = True
        Properties.ColumnIsDropdown(acctDataCol) = True
    End Sub

#End Region

#Region "Udate"

    Public Sub DoUpdate(ByVal p_modelState As Utilities.ModelState, ByVal schAssoc As Common.Schema.Interfaces.IClsAccountAssociationSchema)

        Dim daoManager As IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = daoManager.CreateCommandBuilder
        ' The select-all command on the association table is what DAOHelper.UpdateDataset gets,
        ' along with the table name to update.
        cmd.AddSelectAllFromTable(schAssoc.TableName)

        Using dbCmd As Data.Common.DbCommand = cmd.BuildDbCommand
            Dim ds As Data.DataSet = CType(p_modelState.HashTable("DataSet"), Data.DataSet)

            Dim helper As New DAOHelper
            helper.UpdateDataset(ds, dbCmd, schAssoc.TableName)
        End Using

    End Sub

#End Region

#End Region


End Class
