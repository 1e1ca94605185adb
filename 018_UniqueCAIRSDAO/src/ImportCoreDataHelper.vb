' Reconciles imported core data with data already in the database and writes the result back.
' UpdateGUIDOrKeyFields runs first over the import DataSet held in the ModelState. It matches each
' imported row to an existing row by GUID or by business key, moves imported GUIDs over to the
' existing ones, and rewrites every reference to them in the other import tables. UpdateTable then
' loads a whole target table on the caller's connection and transaction. It merges the imported
' rows through CompareDataset and UpdateRow, updating rows that differ and adding new rows with
' schema defaults filled in, reorders SetType rows so parents come first, and saves with the
' adapter. Other helpers delete orphan child rows and clear button data for each set type, and
' every step reports into the shared Results object.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.DirectoryServices
Imports System.Data.Common
Imports Unique.CAIRS.Core.Business

''' <summary>
''' Every member is Shared, so no state is kept between calls; all data moves through the DataSets,
''' DataTables and Results object that callers pass in.
''' </summary>
Public Class ImportCoreDataHelper

#Region "Methods"

#Region "Shared"

  ''' <summary>
  ''' Returns a map from each imported GUID that was replaced to the existing GUID that replaced it.
  ''' p_helperType must implement IImportCoreDataTableHelper and have a constructor taking a
  ''' DataSet, because Activator builds two instances: one over the import data and one over the
  ''' rows selected from the database.
  ''' </summary>
  Public Shared Function UpdateGUIDOrKeyFields(p_modelState As ModelState,
                          p_helperResults As ImportCoreData.Results,
                          p_helperType As Type,
                          p_DAOBaseObject As DAOBase) As Dictionary(Of Guid, Guid)
    ' The import DataSet is read from the ModelState, so any GUID rewrites made here are seen by
    ' every later step that reads the same entry.
    Dim dsImport As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
    Dim helper As IImportCoreDataTableHelper = CType(Activator.CreateInstance(p_helperType, dsImport), IImportCoreDataTableHelper)
    Dim dict As Dictionary(Of Guid, Guid) 'record GUID changes from "existing GUID & data" -> "New GUID & new data"

    ' Initialize Dictionaries in case old file is imported and some fields are or SetType GUID or Import Key fields
    helper.InitializeDictionaries()
    ' Only helpers that are a SwitchFeature load the alternate-name dictionaries. For any other
    ' helper _asfHelper stays Nothing, which turns off the translated-name lookup further down.
    Dim _asfHelper As Common.Helpers.Features.SwitchFeature = TryCast(helper, Common.Helpers.Features.SwitchFeature)
    If _asfHelper IsNot Nothing Then
      _asfHelper.LoadAdditionalNamesDictionaries()
    End If

    'do select to get data that may have been imported in a previous session (or from a previous file)
    Dim dsExisting As New DataSet
    dsExisting.Tables.Add(p_DAOBaseObject.DoSelectWithoutDisplay(helper.TableName))
    ' For custom fields, the SwitchFeatureCode table is also loaded into the existing set, so the
    ' helper built over it can resolve its keys.
    If helper.TableName = "SwitchFeatureCodeCustomField" Then
      dsExisting.Tables.Add(p_DAOBaseObject.DoSelectWithoutDisplay("SwitchFeatureCode"))
    End If

    ' A second helper over the database rows, so that its DictByGuid and DictByName describe what
    ' already exists rather than what is in the file.
    Dim helperExisting As IImportCoreDataTableHelper = CType(Activator.CreateInstance(p_helperType, dsExisting), IImportCoreDataTableHelper)
    ' Initialize Dictionaries again
    helperExisting.InitializeDictionaries()

    dict = New Dictionary(Of Guid, Guid)

    For Each row As DataRow In helper.Table.Rows         'loop through each row in the imported table
      helper.CurrentRow = row
      Dim newKey As String

      ' If reading the row description fails, the whole method stops with a foreign-key message,
      ' and none of the GUID rewrites for this table are applied.
      Try
        p_helperResults.DefaultDataToImportForNewRow = helper.TableName + ": " + helper.HelperResultsDefaultDataToImportForNewRow.ToString
      Catch ex As Exception
        Throw New Exception("Import data invalid (possible Foreign Key violation)", ex)
      End Try

      'match by GUID and by Business Key
      Dim existingRowMatchedByGuid As DataRow = Nothing
      Dim existingRowMatchedByName As DataRow = Nothing

      Dim existingGUIDRowMatched As Boolean
      Dim existingKeyMatch As Boolean
      Dim featureNameForExistingRow As String

      ' Both lookups run for every row; together their outcomes pick one of the four branches
      ' below.
      existingGUIDRowMatched = helperExisting.DictByGuid.TryGetValue(helper.GUID, existingRowMatchedByGuid)
      newKey = helper.GetCurrentRowDictionaryKey
      existingKeyMatch = helperExisting.DictByName.TryGetValue(newKey, existingRowMatchedByName)

      featureNameForExistingRow = String.Empty
      ' Fallback for SwitchFeature only: when the key finds nothing, the key is translated through
      ' FeatureNameToManufactureFeatureName and looked up again. featureNameForExistingRow stays
      ' empty when no translation exists.
      If Not existingKeyMatch AndAlso _asfHelper IsNot Nothing AndAlso _asfHelper.FeatureNameToManufactureFeatureName IsNot Nothing Then
        If _asfHelper.FeatureNameToManufactureFeatureName.TryGetValue(newKey, featureNameForExistingRow) Then
          existingKeyMatch = helperExisting.DictByName.TryGetValue(featureNameForExistingRow, existingRowMatchedByName)
        End If
      End If

      ' If GUID and key both match but point at different existing rows, the import cannot decide
      ' between them and stops with the manual-resolution message. If they point at the same row,
      ' nothing needs to change.
      If existingKeyMatch AndAlso existingGUIDRowMatched Then
        'Both Feature name and GUID matched, Check if they are pointing to same row.
        If existingRowMatchedByGuid IsNot existingRowMatchedByName Then
          ' We can not match GUID, Name as well existing GUID, throw an exception
          Throw New ApplicationException(helper.HelperResultsManualResolutionMessage)
        End If
        ' Both Feature Name and GUID matched, they are pointing to same row. Do Nothing

      ElseIf existingGUIDRowMatched Then

        ' GUID matched but the key did not. The existing row keeps its GUID and its key fields are
        ' updated from the imported row, so dict is left untouched.
        helperExisting.CurrentRow = existingRowMatchedByGuid

        p_helperResults.NewRow(helperExisting.HelperResultsUpdateExistingOnGUIDMatchMessage)
        helperExisting.UpdateKeyFields(helper)

      ElseIf existingKeyMatch Then
        ' Name Matched! get New GUID from the existing row
        helperExisting.CurrentRow = existingRowMatchedByName
        p_helperResults.NewRow(helperExisting.HelperResultsUpdateGUIDMessage)

        ' Example: the imported row has GUID A and the existing row with the same name has GUID B,
        ' so dict gets A→B and the imported row becomes B. Dictionary.Add throws if the same
        ' imported GUID turns up twice in the table.
        dict.Add(helper.GUID, helperExisting.GUID)
        helper.GUID = helperExisting.GUID

        ' if name matches but real name is different, fix the manufacture name
        If featureNameForExistingRow IsNot String.Empty AndAlso featureNameForExistingRow <> newKey Then
          helperExisting.UpdateKeyFields(helper)
        End If

      Else
        ' New Row add-it in the imported table
      End If

    Next

    ' update GUID references in all other DataTables if the primary GUID was changed
    If helper.AffectedTableFields IsNot Nothing Then
      ' Each affected table and field pair is rewritten in the import DataSet, so child rows that
      ' pointed at A now point at B.
      For Each field As TableField In helper.AffectedTableFields
        UpdateGUIDFieldInTable(dsImport, field.TableName, field.FieldName, dict)
      Next
    End If

    ' Commits the rewrites so that every row in the import DataSet is back to Unchanged before the
    ' next helper or step runs.
    If dsImport.HasChanges Then
      dsImport.AcceptChanges()
    End If

    Return dict
  End Function

  ''' <summary>
  ''' Runs the helper types one after another on the same import DataSet, in the order given. GUID
  ''' rewrites made for an earlier type are therefore already in place when a later type reads its
  ''' rows. The returned dictionaries are not kept.
  ''' </summary>
  Public Shared Sub UpdateGUIDOrKeyFieldsGeneric(p_modelState As ModelState,
                                                  p_DAOBaseObject As DAOBase,
                                                  p_helperResults As ImportCoreData.Results,
                                                  ParamArray p_helperList As Type())

    For Each helperType As Type In p_helperList
      UpdateGUIDOrKeyFields(p_modelState, p_helperResults, helperType, p_DAOBaseObject)
    Next

  End Sub

  Public Shared Sub UpdateGUIDFieldInTable(ds As DataSet, tableName As String, fieldName As String, dictGUIDChanges As Dictionary(Of Guid, Guid))
    ' An empty map returns at once, before the table is looked up, so a table name that is absent
    ' is not reported in that case.
    If dictGUIDChanges.Count = 0 Then Exit Sub
    Try
      ' A missing table or column, or a value that is not a Guid, fails here or in the loop and is
      ' rethrown as an ApplicationException that names the table.
      Dim tbl As DataTable = ds.Tables(tableName)
      Dim fieldOrd As Integer = tbl.Columns(fieldName).Ordinal

      For Each dr As DataRow In tbl.Rows
        ' Null references are left alone. Only non-null values found in the map are replaced, for
        ' example A becomes B when the map holds A→B.
        If dr(fieldOrd) IsNot DBNull.Value Then
          Dim oldGUID As Guid = CType(dr(fieldOrd), Guid)
          Dim newGUID As Guid

          If dictGUIDChanges.TryGetValue(oldGUID, newGUID) Then
            'found an entry that was updated
            dr(fieldOrd) = newGUID
          End If
        End If
      Next
    Catch ex As Exception
      Throw New ApplicationException("Failed to update GUID references in the table, " + tableName, ex)
    End Try
  End Sub


  ''' <summary>
  ''' Deletes child rows whose key value has no matching parent row, and logs each one with all of
  ''' its column values.
  ''' </summary>
  Public Shared Sub RemoveOrphanChildRecords(dtParent As DataTable, dtChild As DataTable, dcParentColumn As DataColumn, dcChildColumn As DataColumn, helperResults As ImportCoreData.Results)
    ' The view is sorted on the parent column, so Find can search on that value directly and
    ' returns -1 when no parent row has it.
    Dim dvParent As New DataView(dtParent, "", dcParentColumn.ColumnName, DataViewRowState.CurrentRows)
    ' Walks the rows backwards, because deleting a newly added row removes it from the collection
    ' at once, which would shift the indexes of the rows still ahead in a forward loop.
    For i As Integer = dtChild.Rows.Count - 1 To 0 Step -1
      Dim drChild As DataRow = dtChild.Rows(i)
      If dvParent.Find(drChild(dcChildColumn)) = -1 Then
        Dim logMessage As String = "Parent Table : " + dtParent.TableName + vbCrLf + "Child Table : " + dtChild.TableName + vbCrLf + "Row: " + vbCrLf
        For Each col As DataColumn In dtChild.Columns
          logMessage += col.ColumnName + " = " + Convert.ToString(drChild.Item(col)) + vbCrLf
        Next
        ' Sets the description before NewRow, so the logged entry carries the foreign-key
        ' violation heading.
        helperResults.DefaultDataToImportForNewRow = "Foreign Key violation in table: " + dtChild.TableName
        helperResults.NewRow(logMessage)

        drChild.Delete()
      End If
    Next
    ' Removes the deleted rows for good and also commits every other pending change in the child
    ' table.
    dtChild.AcceptChanges()
  End Sub


  ''' <summary>
  ''' For each row, the GUID column is taken as a set type GUID. Virtual buttons are deleted first
  ''' and then buttons, and the loop stops at the first deletion that reports False.
  ''' </summary>
  Public Shared Function ClearButtonData(tableName As String,
                          p_accessDataTable As DataTable,
                          p_conn As System.Data.Common.DbConnection,
                          p_trans As System.Data.Common.DbTransaction,
                          helperResults As ImportCoreData.Results) As Boolean
    Dim result As Boolean = True

    For Each row As DataRow In p_accessDataTable.Rows
      Dim setTypeGuid As Guid
      setTypeGuid = GuidHelper.ObjectToGuid(row("GUID"))
      ' The order matters: the virtual-button delete finds its rows through a subquery on the
      ' button table, so deleting the buttons first would leave that subquery nothing to match.
      result = DeleteRecordsFromVirtualButtons(setTypeGuid, p_conn, p_trans, helperResults)
      If result Then
        result = DeleteRecordsFromButtons(setTypeGuid, p_conn, p_trans, helperResults)
      Else
        'Dont proceed further if virtual button deletion failed
        Exit For
      End If
    Next

    Return result
  End Function


  ''' <summary>
  ''' Builds and runs DELETE FROM the virtual-button table WHERE its button GUID is IN (SELECT the
  ''' button GUID FROM the button table WHERE the button's set type GUID equals the parameter). It
  ''' runs on the caller's connection and transaction, so the caller can still roll it back.
  ''' </summary>
  Private Shared Function DeleteRecordsFromVirtualButtons(SetTypeGUID As Guid,
                                    p_conn As System.Data.Common.DbConnection,
                                    p_trans As System.Data.Common.DbTransaction,
                                    helperResults As ImportCoreData.Results) As Boolean
    Dim result As Boolean = True
    Dim vbSchema As New Schema.SetTypeVirtualButton
    Dim btnSchema As New Schema.SetTypeButton

    ' The DAOHelper is used only to build commands and the adapter. The connection and transaction
    ' are set on the command afterwards.
    Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
    Dim adapter As System.Data.Common.DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

    helperResults.DefaultDataToImportForNewRow = "Delete records from: " & vbSchema.TableName

    cmdBuilder.AddRawSQLText("DELETE FROM " & vbSchema.TableName)
    cmdBuilder.AddRawSQLText(" WHERE " & vbSchema.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID))
    cmdBuilder.AddRawSQLText(" " & "IN " & "(SELECT " & btnSchema.TableName & "." & btnSchema.Fn(Schema.SetTypeButton.Fields.GUID))
    cmdBuilder.AddRawSQLText(" FROM ")
    cmdBuilder.AddRawSQLText(btnSchema.TableName)
    cmdBuilder.AddRawSQLText(" WHERE ")
    ' The set type GUID is bound as a typed Guid parameter instead of being pasted into the SQL
    ' text.
    cmdBuilder.AddSQLExpression(btnSchema.TableName & "." & btnSchema.Fn(Schema.SetTypeButton.Fields.SetTypeGUID), "=",
                                btnSchema.Fn(Schema.SetTypeButton.Fields.SetTypeGUID), SetTypeGUID, DbType.Guid)
    cmdBuilder.AddRawSQLText(")")
    Dim cmd As DbCommand = cmdBuilder.BuildDbCommand
    adapter.DeleteCommand = cmd
    adapter.DeleteCommand.Connection = p_conn
    adapter.DeleteCommand.Transaction = p_trans
    Dim rowsAffected As Integer = adapter.DeleteCommand.ExecuteNonQuery()

    Return result
  End Function


  ''' <summary>
  ''' Deletes every button row whose set type GUID equals the parameter, on the caller's connection
  ''' and transaction.
  ''' </summary>
  Private Shared Function DeleteRecordsFromButtons(SetTypeGUID As Guid,
                                    p_conn As System.Data.Common.DbConnection,
                                    p_trans As System.Data.Common.DbTransaction,
                                    helperResults As ImportCoreData.Results) As Boolean
    Dim result As Boolean = True
    Dim btnSchema As New Schema.SetTypeButton

    Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
    Dim adapter As System.Data.Common.DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

    helperResults.DefaultDataToImportForNewRow = "Delete records from: " & btnSchema.TableName

    cmdBuilder.AddRawSQLText("DELETE FROM " & btnSchema.TableName)
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(btnSchema.TableName & "." & btnSchema.Fn(Schema.SetTypeButton.Fields.SetTypeGUID), "=",
                                btnSchema.Fn(Schema.SetTypeButton.Fields.SetTypeGUID), SetTypeGUID, DbType.Guid)

    Dim cmd As DbCommand = cmdBuilder.BuildDbCommand
    adapter.DeleteCommand = cmd
    adapter.DeleteCommand.Connection = p_conn
    adapter.DeleteCommand.Transaction = p_trans
    Dim rowsAffected As Integer = adapter.DeleteCommand.ExecuteNonQuery()

    Return result
  End Function


  ''' <summary>
  ''' Returns False only when a merge produced changes and the adapter then saved zero rows. When
  ''' the imported data matches the database exactly, Update is skipped and the result is True.
  ''' </summary>
  Public Shared Function UpdateTable(tableName As String,
                          p_accessDataTable As DataTable,
                          p_conn As System.Data.Common.DbConnection,
                          p_trans As System.Data.Common.DbTransaction,
                          helperResults As ImportCoreData.Results,
                          Optional sectionsDictionary As Dictionary(Of Guid, Guid) = Nothing) As Boolean
    Dim result As Boolean = True

    ' Trims trailing spaces from every string value in the caller's table, so padded text compares
    ' equal to the stored value in AreRowsIdentical.
    For Each row As DataRow In p_accessDataTable.Rows
      For i As Integer = 0 To row.ItemArray.GetUpperBound(0)
        If TypeOf row.ItemArray(i) Is String Then
          row(i) = row.ItemArray(i).ToString.TrimEnd
        End If
      Next
    Next

    Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
    Dim adapter As System.Data.Common.DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

    Dim dsTable As New DataSet()

    helperResults.DefaultDataToImportForNewRow = "Table: " + tableName
    ' Loads the whole target table. Every imported row is then matched against it in memory.
    cmdBuilder.AddRawSQLText("Select * from " & tableName.ToString)
    Dim cmd As DbCommand = cmdBuilder.BuildDbCommand
    adapter.SelectCommand = cmd
    adapter.SelectCommand.Connection = p_conn
    adapter.SelectCommand.Transaction = p_trans
    ' AddWithKey fills PrimaryKey from the database schema. CompareDataset needs it and throws
    ' when it is empty.
    adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
    adapter.Fill(dsTable)
    Dim primaryKeyColumns() As DataColumn = dsTable.Tables(0).PrimaryKey

    If ImportCoreDataHelper.CompareDataset(p_accessDataTable, dsTable.Tables(0), primaryKeyColumns, helperResults, sectionsDictionary) Then
      ' If SetType is being imported
      If tableName = "SetType" Then
        ' re-arrange the rows so that the hierarchy is correct
        RearrangeRows(dsTable.Tables(0), helperResults)
      End If
      ' Added rows from AddNewRow are inserted and modified rows from UpdateRow are updated, all
      ' inside the caller's transaction.
      Dim rowUpdateCount As Integer = adapter.Update(dsTable, dsTable.Tables(0).TableName)
      If rowUpdateCount <= 0 Then
        result = False
      End If
    End If

    Return result
  End Function

  ''' <summary>
  ''' Changes p_cairsDatatable in place. Returns True when at least one imported row caused an
  ''' update or an insert.
  ''' </summary>
  Public Shared Function CompareDataset(p_accessDataTable As DataTable,
                                        p_cairsDatatable As DataTable,
                                        p_primaryKeyColumns() As DataColumn,
                                        helperResults As ImportCoreData.Results,
                                        Optional sectionsDictionary As Dictionary(Of Guid, Guid) = Nothing) As Boolean

    Dim updateExistingRows As Boolean = False

    ' A primary key is required because UpdateRow falls back to it when the GUIDs do not match.
    If p_primaryKeyColumns Is Nothing Or p_primaryKeyColumns.Length = 0 Then
      Throw New Exception("No primary key was set")
    End If

    For Each accessRow As DataRow In p_accessDataTable.Rows
      ' Find matching row in CAIRS db
      Dim hasMatchingRow As Boolean = ImportCoreDataHelper.UpdateRow(accessRow, p_cairsDatatable, p_primaryKeyColumns, helperResults, sectionsDictionary)
      If hasMatchingRow Then
        updateExistingRows = True
      End If
    Next

    Return updateExistingRows
  End Function

  ''' <Summary>
  ''' Function to search and update existing row, If no existing row is found, Add a new row
  ''' </Summary>
  ''' <return> True if Existing Row is being modified, False otherwise </return>
  Private Shared Function UpdateRow(p_accessRow As DataRow, p_cairsDatatable As DataTable,
                                    p_primaryKeyColumns() As DataColumn,
                                    helperResults As ImportCoreData.Results,
                                    sectionsDictionary As Dictionary(Of Guid, Guid)) As Boolean
    ' hasMatchingRow records whether a row was found; hasChanges records whether the table was
    ' changed. A matching row that is already identical gives True and False.
    Dim hasMatchingRow As Boolean = False
    Dim hasChanges As Boolean = False

    For Each dr As DataRow In p_cairsDatatable.Rows
      ' If a row with matching primary key already exist, update it if the rows are different
      If dr.RowState = DataRowState.Unchanged AndAlso ImportCoreDataHelper.HaveSamePrimaryKeyOrGUIDValue(p_accessRow, dr, p_primaryKeyColumns) Then
        hasMatchingRow = True
        ' Rows that are already identical leave the table untouched and the result False.
        If ImportCoreDataHelper.AreRowsIdentical(p_accessRow, dr, sectionsDictionary) Then
          Exit For
        End If
        helperResults.NewRow("Updated row in existing data.")
        hasChanges = True
        ' Only update the data not the primary key columns
        For Each field As DataColumn In p_cairsDatatable.Columns
          If p_accessRow.Table.Columns.Contains(field.ColumnName) Then
            dr.Item(field.ColumnName) = p_accessRow(field.ColumnName)
          End If
        Next
        Exit For
      End If
    Next
    ' if row is not in CAIRS db, add it
    If Not hasMatchingRow Then
      hasChanges = True
      ImportCoreDataHelper.AddNewRow(p_cairsDatatable, p_accessRow, sectionsDictionary)
      helperResults.NewRow("Added new row to existing data.")
    End If
    Return hasChanges
  End Function

  ''' <summary>
  ''' The GUIDs are compared as strings first, and equal GUIDs count as a match even when the key
  ''' columns differ. Otherwise every primary key column must match as a string; two DBNull values
  ''' both become "" and are equal.
  ''' </summary>
  Private Shared Function HaveSamePrimaryKeyOrGUIDValue(p_row1 As DataRow, p_row2 As DataRow, p_primaryKeyColumns() As DataColumn) As Boolean
    Dim result As Boolean = True

    If p_row1.Table.Columns.Contains("GUID") AndAlso p_row2.Table.Columns.Contains("GUID") Then
      If Convert.ToString(p_row1("GUID")) = Convert.ToString(p_row2("GUID")) Then
        Return result
      End If
    End If

    For i As Integer = 0 To p_primaryKeyColumns.Length - 1
      Dim columnName As String = p_primaryKeyColumns(i).ColumnName
      If Not p_row1.Item(columnName).ToString.Equals(p_row2.Item(columnName).ToString) Then
        result = False
        Exit For
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Compares only the columns both rows share. Array values, such as binary data, are compared
  ''' element by element; all other values are compared as strings.
  ''' </summary>
  Private Shared Function AreRowsIdentical(p_ImportRow As DataRow,
                                           p_CairsRow As DataRow,
                                           sectionsDictionary As Dictionary(Of Guid, Guid)) As Boolean
    For Each cairsColumn As DataColumn In p_CairsRow.Table.Columns
      If p_ImportRow.Table.Columns.Contains(cairsColumn.ColumnName) Then

        If TypeOf p_CairsRow(cairsColumn) Is Array AndAlso TypeOf p_ImportRow(cairsColumn.ColumnName) Is Array Then

          If Not System.Collections.StructuralComparisons.StructuralEqualityComparer.Equals(CType(p_CairsRow(cairsColumn), Array), CType(p_ImportRow(cairsColumn.ColumnName), Array)) Then
            ' Return False if fields dont match
            Return False
          End If
        Else
          Dim importedRowFieldValue As String = Convert.ToString(p_ImportRow(cairsColumn.ColumnName))
          ' For the maintenance section column, the imported section GUID is first mapped through
          ' sectionsDictionary. Example: the import holds X, the map has X→Y and the database
          ' holds Y, so the column counts as equal.
          If sectionsDictionary IsNot Nothing AndAlso cairsColumn.ColumnName = DirectCast(Schema.SwitchFeatureCode.Fields.MaintenanceSectionGUID, Schema.SwitchFeatureCode.Fields).ToString AndAlso GuidHelper.ObjectToGuid(p_ImportRow(cairsColumn.ColumnName)) <> Guid.Empty Then
            Dim sectionGUID As Guid
            sectionsDictionary.TryGetValue(CType(p_ImportRow(cairsColumn.ColumnName), Guid), sectionGUID)
            ' When X is not in the map, TryGetValue leaves Guid.Empty and the original imported
            ' value is compared.
            If sectionGUID <> Guid.Empty Then
              importedRowFieldValue = Convert.ToString(sectionGUID)
            End If
          End If
          If Convert.ToString(p_CairsRow(cairsColumn)) <> importedRowFieldValue Then
            'Return False if fields dont match
            Return False
          End If
        End If
      End If
    Next

    ' If rows are identical , return true
    Return True
  End Function

  ''' <summary>
  ''' Adds a new row to the existing data, built from the imported row
  ''' </summary>
  Private Shared Sub AddNewRow(p_CairsDataTable As DataTable, p_ImportRow As DataRow, sectionsDictionary As Dictionary(Of Guid, Guid))
    ' Builds the new row from the database table's columns. The maintenance section GUID is mapped
    ' the same way as in AreRowsIdentical, and falls back to the imported value when it is not in
    ' the map.
    Dim newRow As DataRow = p_CairsDataTable.NewRow
    For Each column As DataColumn In p_CairsDataTable.Columns
      If p_ImportRow.Table.Columns.Contains(column.ColumnName) Then
        If sectionsDictionary IsNot Nothing AndAlso column.ColumnName = DirectCast(Schema.SwitchFeatureCode.Fields.MaintenanceSectionGUID, Schema.SwitchFeatureCode.Fields).ToString AndAlso GuidHelper.ObjectToGuid(p_ImportRow(column.ColumnName)) <> Guid.Empty Then
          Dim sectionGUID As Guid
          sectionsDictionary.TryGetValue(CType(p_ImportRow(column.ColumnName), Guid), sectionGUID)
          If sectionGUID <> Guid.Empty Then
            newRow.Item(column) = sectionGUID
          Else
            newRow.Item(column) = p_ImportRow(column.ColumnName)
          End If
        Else
          newRow.Item(column) = p_ImportRow(column.ColumnName)
        End If
      Else
        'Handle existing AutoFix logic
        If Not column.AllowDBNull Then
          Dim wasColumnAutoFixed As Boolean = AutoFixMissingColumnFromCoreData(newRow, column, p_ImportRow.Table)
          If wasColumnAutoFixed Then
            Continue For
          End If
          Throw New Exception("Required column '" + column.ColumnName +
                                "' missing in the table '" +
                                p_ImportRow.Table.TableName + "' in the imported data")
        End If
      End If
    Next
    ' Rows.Add enforces the table's constraints, including the primary key loaded through
    ' AddWithKey.
    p_CairsDataTable.Rows.Add(newRow)
  End Sub


  ''' <summary>
  ''' Finds the schema class for the imported table's name and the field whose PermName equals the
  ''' column name. The field's default is used unless it is Empty or Null. Any exception gives
  ''' False, so the caller reports its required-column error instead.
  ''' </summary>
  Private Shared Function AutoFixMissingColumnFromCoreData(newRow As DataRow, cairsColumn As DataColumn, xmlTable As DataTable) As Boolean
    Try
      Dim respectiveSchema As IClsDatabaseSchema = GetRespectiveSchema(xmlTable.TableName)
      If respectiveSchema Is Nothing Then
        Return False
      End If

      For Each field As Unique.Utilities.DBField In DirectCast(respectiveSchema, IClsDataDefinition).DataFields
        If field.PermName = cairsColumn.ColumnName Then
          If Not field.FieldDefaultValue = Unique.Utilities.DbFieldDefault.Empty AndAlso Not field.FieldDefaultValue = Unique.Utilities.DbFieldDefault.Null Then
            newRow(cairsColumn) = FormatDefaultForDatabaseXmlTranslation(cairsColumn, field.FieldDefaultValue)
            Return True
          End If
        End If
      Next
    Catch ex As Exception
      'couldn't fix column value, but we are eating this exception
      'because we want the standard cairs req'd field error.
      Return False
    End Try

    Return False
  End Function

  ''' <summary>
  ''' Turns a schema default into a value of the column's type. DateTime columns always get the
  ''' current time, whatever the default, and types not listed use the default's text from
  ''' DbDefaultText.
  ''' </summary>
  Private Shared Function FormatDefaultForDatabaseXmlTranslation(cairsColumn As DataColumn, fieldDefaultValue As Unique.Utilities.DbFieldDefault) As Object
    If cairsColumn.DataType Is GetType(Boolean) Then
      Return FormatForBoolean(fieldDefaultValue)
    ElseIf cairsColumn.DataType Is GetType(Byte) Then
      Return FormatForByte(fieldDefaultValue)
    ElseIf cairsColumn.DataType Is GetType(DateTime) Then
      Return DateTime.Now    'previous system date is routinely used as a default.
    ElseIf cairsColumn.DataType Is GetType(Int32) Then
      Return FormatForNumericVal(fieldDefaultValue)
    ElseIf cairsColumn.DataType Is GetType(Int16) Then
      Return CShort(FormatForNumericVal(fieldDefaultValue))
    ElseIf cairsColumn.DataType Is GetType(Int32) Then
      Return FormatForNumericVal(fieldDefaultValue)
    Else
      Return Unique.Utilities.DBField.DbDefaultText(0, fieldDefaultValue)
    End If
  End Function

  ''' <summary>
  ''' Maps the four listed defaults to 1400, 2000, 1 and 100; every other default gives 0.
  ''' </summary>
  Private Shared Function FormatForNumericVal(fieldDefaultValue As Unique.Utilities.DbFieldDefault) As Int32
    'an exact match is really crappy, but there are only a couple of possibilities
    Select Case fieldDefaultValue
      Case Unique.Utilities.DbFieldDefault.MaxDeliveryTime
        Return 1400
      Case Unique.Utilities.DbFieldDefault.MaxReceiveTime
        Return 2000
      Case Unique.Utilities.DbFieldDefault.One
        Return 1
      Case Unique.Utilities.DbFieldDefault.OneHundred
        Return 100
    End Select
    Return 0
  End Function

  ''' <summary>
  ''' One gives 1 and OneHundred gives 100; anything else gives 0.
  ''' </summary>
  Private Shared Function FormatForByte(fieldDefaultValue As Unique.Utilities.DbFieldDefault) As Byte
    'an exact match is really crappy, but there are only a couple of possibilities
    Select Case fieldDefaultValue
      Case Unique.Utilities.DbFieldDefault.One
        Return 1
      Case Unique.Utilities.DbFieldDefault.OneHundred
        Return 100
    End Select
    Return 0
  End Function

  ''' <summary>
  ''' Only the One default gives True.
  ''' </summary>
  Private Shared Function FormatForBoolean(fieldDefaultValue As Unique.Utilities.DbFieldDefault) As Boolean
    If fieldDefaultValue = Unique.Utilities.DbFieldDefault.One Then
      Return True
    Else
      Return False
    End If
  End Function
  Private Shared Function GetRespectiveSchema(tableName As String) As IClsDatabaseSchema

    ' The match trims the name and ignores case. Unknown table names give Nothing, which turns off
    ' the auto-fix for that table.
    Select Case tableName.Trim.ToUpper
      Case "SETTYPE"
        Return New SetType

      Case "EXPANSIONMODULE"
        Return New ExpansionModule

      Case "SETTYPEBYSWITCHTYPE"
        Return New SetTypeBySwitchType

      Case "SETTYPEBUTTON"
        Return New SetTypeButton

      Case "SETTYPEIMAGE"
        Return New SetTypeImage

      Case "SETTYPEVIRTUALBUTTON"
        Return New SetTypeVirtualButton

      Case "SETTYPEVIRTUALBUTTONFEATURE"
        Return New SetTypeVirtualButtonFeature

      Case "SWITCHSOFTWARELOAD"
        Return New SwitchSoftwareLoad

      Case "SWITCHFEATURE"
        Return New SwitchFeature

      Case "SWITCHFEATURECODE"
        Return New SwitchFeatureCode

      Case "SWITCHFEATURESOFTWAREASSOC"
        Return New SwitchFeatureSoftwareAssociation

      Case "SWITCHFEATURECODECUSTOMFIELD"
        Return New SwitchFeatureCodeCustomField

      Case "SWITCHFEATURECODECUSTOMFLDLIST"
        Return New SwitchFeatureCodeCustomFieldList

      Case "SWITCHFEATUREDEPENDENCY"
        Return New SwitchFeatureDependency

      Case "SWITCHSCRIPTMAIN"
        Return New SwitchScriptMain

      Case "SWITCHSCRIPTCODE"
        Return New SwitchScriptCode

      Case "SWITCHSCRIPTPARAMETER"
        Return New SwitchScriptParameter

      Case "SWITCHSETTINGDEFINITION"
        Return New SwitchSettingDefinition

      Case Else
        Return Nothing
    End Select

  End Function

  ''' <summary>
  ''' Make sure we import the data in order in case there are recursive parent-child relations
  ''' </summary>
  Private Shared Sub RearrangeRows(dt As DataTable, helperResults As ImportCoreData.Results)
    ' Orders SetType rows depth-first from their roots, so that each base set type comes before
    ' the rows that point to it.
    Dim setTypeSchema As New Schema.SetType

    ' Find the root rows
    Dim tempTable As DataTable = dt.Copy
    ' The view is sorted on the base set type column, so FindRows with a GUID returns that set
    ' type's direct children.
    Dim dv As New DataView(tempTable, String.Empty, setTypeSchema.Fn(Schema.SetType.Fields.Base_Set_Type), DataViewRowState.CurrentRows)
    Dim parents As New List(Of DataRow)
    Dim unprocessedRows As New List(Of DataRow)
    Dim fnBaseSetTypeGUID As String = setTypeSchema.Fn(Schema.SetType.Fields.Base_Set_Type)
    Dim fnGUID As String = setTypeSchema.Fn(Schema.SetType.Fields.GUID)
    For Each dr As DataRow In tempTable.Rows
      ' Rows already placed by an earlier recursion are skipped. Every other row is marked
      ' unprocessed until a root reaches it.
      If Not parents.Contains(dr) Then
        unprocessedRows.Add(dr)
        ' A root has no base set type, or names itself as its base. Example: for root A, child B
        ' and grandchild C, the order is A, B, C even when C comes first in the table.
        If dr(fnBaseSetTypeGUID) Is DBNull.Value OrElse GuidHelper.ObjectToGuid(dr(fnBaseSetTypeGUID)) = GuidHelper.ObjectToGuid(dr(fnGUID)) Then
          RecurseRow(dr, parents, unprocessedRows, dv, fnGUID)
        End If
      End If
    Next

    ' fill the current datatable with parents in order
    dt.Rows.Clear()
    dt.AcceptChanges()
    For Each dr As DataRow In parents
      dt.ImportRow(dr)
    Next

    ' Display error for the remaining rows: orphans, circular references etc.
    Dim fnName As String = setTypeSchema.Fn(Schema.SetType.Fields.Set_Type_Name)
    ' Rows that no root reached, such as D and E pointing at each other, or rows whose base is
    ' absent, are reported and left out of the save.
    For Each dr As DataRow In unprocessedRows
      helperResults.NewRow(setTypeSchema.TableName + ": Skipped record '" + StringManip.ObjectToString(dr(fnName)) + "' because it has an invalid Base Set Type.")
    Next
  End Sub

  Private Shared Sub RecurseRow(p_dr As DataRow,
                                ByRef p_arrangedList As List(Of DataRow),
                                ByRef p_unprocessedList As List(Of DataRow),
                                p_dv As DataView, fnGUID As String)
    ' Moves the row from the unprocessed list to the ordered list once only, even if it is reached
    ' again.
    If Not p_arrangedList.Contains(p_dr) Then
      p_arrangedList.Add(p_dr)
      p_unprocessedList.Remove(p_dr)
    End If

    For Each drv As DataRowView In p_dv.FindRows((p_dr(fnGUID)))
      ' A root that names itself as its base is among its own children here; skipping it stops
      ' endless recursion.
      If drv.Row IsNot p_dr Then
        RecurseRow(drv.Row, p_arrangedList, p_unprocessedList, p_dv, fnGUID)
      End If
    Next
  End Sub


#End Region

#End Region


End Class
