' Reads and maintains the user-defined value lists behind custom dropdown fields. A row in
' CustomDropdownField maps a field name to a dropdown GUID, and rows in CustomDropdownFieldValues
' hold that GUID's values. ReturnDropdownGuid resolves a field name to its GUID and can create the
' mapping row when it is absent. The select path and BuildCustomDBDropdown both depend on that
' GUID. Shared settings tie the DAOBase action keys and displays to the value table, with
' CustomDropdownMainGUID as the parent link.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Types
Imports System.Data.Common

Public Class CustomDropdown
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the base-class configuration. Value rows are treated as children of a dropdown
    ''' through CustomDropdownMainGUID, and the insert/update and list displays both use
    ''' "CustomDropdown.List".
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim lSettings As New DAOBaseHelper("Custom Dropdowns")
        lSettings.ParentGuidFieldName = CustomDropdownFieldValues.Fields.CustomDropdownMainGUID.ToString
        lSettings.SourceSchema = New CustomDropdownFieldValues

        lSettings.Actions.SelectKey = "CustomDropdown.SELECT"
        lSettings.Actions.InsertKey = "CustomDropdown.INSERT"
        lSettings.Actions.DeleteKey = "CustomDropdown.DELETE"
        lSettings.Actions.UpdateKey = "CustomDropdown.UPDATE"
        lSettings.Actions.ListKey = "CustomDropdown.LIST"

        lSettings.Displays.InsertUpdate = "CustomDropdown.List"
        lSettings.Displays.List = "CustomDropdown.List"

        Return lSettings
    End Function

    ''' <summary>
    ''' Requires "Field_Name" in the hashtable. When "GUID" is absent or empty, the field's dropdown
    ''' GUID is resolved first, creating the mapping if necessary, so the list that follows is keyed
    ''' to a real dropdown.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim fieldName As String = p_modelState.HashTable.Item("Field_Name").ToString
        ' OrElse short-circuits, so the CType cast to Guid runs only when the entry is not
        ' Nothing.
        If p_modelState.HashTable.Item("GUID") Is Nothing OrElse CType(p_modelState.HashTable.Item("GUID"), Guid) = Guid.Empty Then
            p_modelState.HashTable.Item("GUID") = ReturnDropdownGuid(fieldName, True)
        End If

        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Sets or clears the drop-down flag on every FieldCustomization row whose table name and
    ''' original field name both match. When no row matches, nothing changes and no error is raised.
    ''' </summary>
    Friend Sub SetIsDropDown(ByVal tableName As String, ByVal fieldName As String, ByVal dropDownIsInEffect As Boolean)
        Dim DAO As New DAOHelper

        Dim customizationGUID As Guid = Guid.NewGuid

        Dim sql As New DAOHelper

        Dim lSchema As New Schema.FieldCustomization
        Dim lConn As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAO)

        sqlCommand.AddRawSQLText("UPDATE " & lSchema.TableName)
        sqlCommand.AddRawSQLText(" SET ")
        sqlCommand.AddSQLExpression(lSchema.Fn(Schema.FieldCustomization.Fields.Is_Drop_Down), "=", dropDownIsInEffect, DbType.Boolean)
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(lSchema.Fn(Schema.FieldCustomization.Fields.Table_Name), "=", tableName, DbType.String)
        sqlCommand.AddRawSQLText(" AND ")
        sqlCommand.AddSQLExpression(lSchema.Fn(Schema.FieldCustomization.Fields.Original_Field_Name), "=", fieldName, DbType.String)
        sql.DB.ExecuteNonQuery(sqlCommand.BuildDbCommand)
    End Sub

    ''' <summary>
    ''' Lookup only: an unmapped field returns Guid.Empty and no mapping row is created.
    ''' </summary>
    Friend Function GetCustomDropDownGUID(ByVal fieldName As String) As Guid
        Return ReturnDropdownGuid(fieldName, False)
    End Function

    ''' <summary>
    ''' Loads every value row for the dropdown GUID in the hashtable, ordered by Sort, and stores
    ''' the result under "DataSet".
    ''' </summary>
    Private Sub GetCustomDDValues(ByVal p_modelState As Utilities.ModelState)
        Dim DropdownGUID As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
        Dim sql As New DAOHelper
        Dim ds As New DataSet
        Dim daoH As New DAOHelper
        Dim lSchema As New Schema.CustomDropdownFieldValues
        Dim lConn As System.Data.Common.DbConnection = sql.DB.CreateConnection
        Dim sqlCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sql)
        sqlCommand.AddRawSQLText("SELECT * FROM " & lSchema.TableName)
        sqlCommand.AddRawSQLText(" WHERE ")
        sqlCommand.AddSQLExpression(lSchema.Fn(CustomDropdownFieldValues.Fields.CustomDropdownMainGUID), "=", DropdownGUID, DbType.Guid)
        sqlCommand.AddRawSQLText(" ORDER BY " & lSchema.Fn(CustomDropdownFieldValues.Fields.Sort))

        ds = daoH.DB.ExecuteDataSet(sqlCommand.BuildDbCommand)

        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Fills a table named after the field into the caller's DataSet and returns whether that table
    ''' has rows. An unknown or empty dropdown GUID therefore yields False.
    ''' </summary>
    Friend Function BuildCustomDBDropdown(ByVal dropdownGuid As Guid, ByVal fieldName As String, ByVal dataSet As DataSet) As Boolean
        Dim DAO As New DAOHelper
        Dim lConn As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim bSelect As New DAOHelper.DAOCommandBuilder(DAO)
        Dim daSelect As DbDataAdapter = DAO.DB.GetDataAdapter

        ' Value is selected twice, as ValueKEY and as DataVALUE, so the stored text serves as both
        ' the key and the displayed value, with Notes alongside.
        bSelect.AddRawSQLText("SELECT " & CustomDropdownFieldValues.Fields.Value.ToString & " as ValueKEY, ")
        bSelect.AddRawSQLText(CustomDropdownFieldValues.Fields.Value.ToString & " as DataVALUE," & CustomDropdownFieldValues.Fields.Notes.ToString)
        bSelect.AddRawSQLText(" FROM CustomDropdownFieldValues")
        bSelect.AddRawSQLText(" WHERE ")
        bSelect.AddSQLExpression(CustomDropdownFieldValues.Fields.CustomDropdownMainGUID.ToString, "=", dropdownGuid, DbType.Guid)
        bSelect.AddRawSQLText(" ORDER BY ")
        ' Ordering by Sort and then Value keeps the order stable when several rows share a Sort
        ' number.
        bSelect.AddRawSQLText(CustomDropdownFieldValues.Fields.Sort.ToString)
        bSelect.AddCommaToSQLText()
        bSelect.AddRawSQLText(CustomDropdownFieldValues.Fields.Value.ToString)

        Using lCmdSelect As DbCommand = bSelect.BuildDbCommand

            Dim dtName As String = Display.Properties.DropDownTableName(fieldName)

            daSelect.SelectCommand = lCmdSelect
            daSelect.SelectCommand.Connection = lConn
            ' DbDataAdapter.Fill opens a closed connection itself and closes it afterwards, so the
            ' connection is never opened explicitly here.
            daSelect.Fill(dataSet, dtName)

            Return ADOMod.IsDataTableWithRows(dataSet.Tables(dtName))
        End Using
    End Function

    ''' <summary>
    ''' Resolves a field name to its dropdown GUID by exact Field_Name match. If several rows match,
    ''' the first returned row wins.
    ''' </summary>
    Private Function ReturnDropdownGuid(ByVal fieldName As String, ByVal createValueIfMissing As Boolean) As Guid
        Dim schema As New CustomDropdownField
        Dim DAO As New DAOHelper
        Dim sql As New DAOHelper.DAOCommandBuilder(DAO)

        sql.AddRawSQLText("SELECT * FROM ")
        sql.AddRawSQLText(schema.TableName)

        Dim lookupGroup As New Search.Group
        lookupGroup.AddItemToSearch(New Search.Item(schema.Fn(CustomDropdownField.Fields.Field_Name), "=", fieldName, DbType.String))

        sql.AddWhereClauseFromSearchGroup(lookupGroup)

        Dim dataset As New DataSet
        Dim command As System.Data.Common.DbCommand = sql.BuildDbCommand
        DAO.FillDataset(dataset, command, schema.TableName)
        Dim table As DataTable = dataset.Tables(0)

        Dim row As DataRow

        If table.Rows.Count = 0 Then
            ' With createValueIfMissing False, a field with no row gives Guid.Empty. For example,
            ' GetCustomDropDownGUID on a field that was never configured returns Guid.Empty and
            ' writes nothing.
            If createValueIfMissing = False Then
                Return Guid.Empty
            End If
            'lets add a dummy entry that contains just the fieldname and any existing dropdown values will stay the same
            row = table.NewRow
            ' The new mapping gets a fresh GUID. Value rows already in the database are not
            ' touched.
            row(schema.Fn(CustomDropdownField.Fields.GUID)) = Guid.NewGuid
            row(schema.Fn(CustomDropdownField.Fields.Field_Name)) = fieldName
            table.Rows.Add(row)
            ' When UpdateDataset reports zero affected rows, the insert is treated as failed and
            ' an exception is raised instead of returning an unsaved GUID.
            If DAO.UpdateDataset(dataset, command, schema.TableName) = 0 Then
                Throw New Exception("Failed to create custom dropdown reference data")
            End If
        Else
            row = table.Rows(0)
        End If
        Return CType(row(schema.Fn(CustomDropdownField.Fields.GUID)), Guid)
    End Function

End Class
