' Data access for custom report templates: a main record plus its row, column and cell records,
' with select, insert, update and a copy/import action. Selecting a template loads the main
' record, then its rows and columns into the same DataSet, and its cells into a separate
' SecondaryDataset in the model state. Inserts and updates write the main record first and then
' those three child tables. Copying either reloads an existing template by GUID or fills insert
' tables from a supplied DataSet. It then gives every record a new GUID, points cells at the
' renamed rows and columns, clears links to custom fields this database lacks, and inserts the
' result as a new template.
#Region " Imports "

Imports System.Collections.Generic
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces

Imports core = Unique.CoreBase
Imports utl = Unique.Utilities

#End Region

''' <summary>
''' The DAO for table T_CUSTOM_REPORT_TEMPLATE_MAIN
''' </summary>
Public Class CustomReportTemplate
	Inherits DAOBase

#Region " Class "


	''' <summary>
	''' Provides settings for custom report templates
	''' </summary>
	Private Shared Shadows Function Settings() As DAOBase.DAOBaseHelper
		' Settings is Shared and runs inside the MyBase.New call, so the action class is kept in
		' the shared field; each construction replaces it, and instance methods read their action
		' keys from it.
		m_actionClass = New Common.Actions.CustomReportTemplate

		Dim returnValue As New DAOBaseHelper( _
		 m_actionClass, "Custom Report Template")

		returnValue.SourceSchema = New Common.Schema.CustomReportTemplateMain
		returnValue.Displays.InsertUpdate = "CustomReportTemplate.InsertUpdate"
		returnValue.Displays.ListClass = m_actionClass.DisplayList

		Return returnValue
	End Function
#End Region

#Region " Constructor "

	Sub New()
		MyBase.New(Settings())
	End Sub


#End Region

#Region " Shared "
	''' <summary>
	''' Shared by every instance and set only by Settings, so it is Nothing until the first instance
	''' has been constructed.
	''' </summary>
	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CustomReportTemplate
#End Region

#Region " Custom Action Keys "

	''' <summary>
	''' Helps process all action keys other than standard CRUD action keys
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks></remarks>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As utl.ModelState)


		' Only the copy key is handled here; every other custom key goes to the base class.
		Select Case p_modelState.ActionKey
			Case m_actionClass.CopyKey
				DoCopy(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)

		End Select

	End Sub

#End Region

#Region " Select "

	Protected Overrides Sub DoInsertBegin(p_modelState As utl.ModelState)
		MyBase.DoInsertBegin(p_modelState)
		' After the base prepares the new record, the row, column and cell tables are loaded too,
		' so insert screens and DoCopyFromDataset get destination tables with the right columns.
		DoSelect_GetRelatedData(p_modelState)

	End Sub

	''' <summary>
	''' Loads one template by GUID for the given privileges: stores the privileges on the instance,
	''' runs the normal select path on a fresh model state and wraps the filled model state in a
	''' Template object.
	''' </summary>
	Friend Function LoadTemplate(templateGUID As Guid,
		 p_userPrivs As Unique.CAIRS.Common.Privileges) As Unique.CAIRS.Core.Business.CustomReport.Template

		m_UserPrivs = p_userPrivs

		Dim ms As New utl.ModelState(m_actionClass.SelectKey)
		ms.HashTable("GUID") = templateGUID
		DoSelect(ms)

		Return New Unique.CAIRS.Core.Business.CustomReport.Template(ms)

	End Function

	Protected Overrides Sub DoSelect(p_modelState As utl.ModelState)
		MyBase.DoSelect(p_modelState)
		' Related data must load before the dropdown pass, because that pass also walks the
		' SecondaryDataset that DoSelect_GetRelatedData creates.
		DoSelect_GetRelatedData(p_modelState)

		'this will set simple UI to be used on the columns resulting from lookup value foreign keys
		'this helps length validation since those columns are normally a guid
		SetColumnPropertiesToUseSimpleUIDropdown(p_modelState)
	End Sub

	''' <summary>
	''' Applies the marking to both the main DataSet and the cell SecondaryDataset; a missing entry
	''' casts to Nothing and the overload ignores it.
	''' </summary>
	Private Sub SetColumnPropertiesToUseSimpleUIDropdown(ByVal p_modelState As utl.ModelState)

		'Retrieve dataset from the modelstate hashtable
		Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		SetColumnPropertiesToUseSimpleUIDropdown(ds)
		ds = DirectCast(p_modelState.HashTable("SecondaryDataset"), DataSet)
		SetColumnPropertiesToUseSimpleUIDropdown(ds)

	End Sub

	Private Sub SetColumnPropertiesToUseSimpleUIDropdown(ByVal ds As DataSet)
		If ds Is Nothing Then
			Exit Sub
		End If

		'Retrieve column properties for all tables except dropdown tables
		For Each dt As DataTable In ds.Tables
			' Tables whose names start with the prefix DropDownTableName builds are skipped; only
			' the other tables have their dropdown columns marked.
			If (dt.TableName.StartsWith(Common.Display.Properties.DropDownTableName(String.Empty))) Then
				Continue For
			End If

			For Each dc As DataColumn In dt.Columns
				'Check if the column is a dropdown before checking for the property
				If Common.Display.Properties.ColumnIsDropdown(dc) Then
					Common.Display.Properties.UseSimpleUIDropdown(dc) = True 'This will add UseSimpleUIDropdown column property and set it to true
				End If
			Next
		Next
	End Sub

	Private Sub DoSelect_GetRelatedData(p_modelState As utl.ModelState)

		' The template key comes from the GUID entry. The caption pass runs last so it also covers
		' the row and column tables just added to the DataSet.
		Dim templateGUID As Guid = utl.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		DoSelect_GetRelatedData_GetRows(p_modelState, templateGUID)
		DoSelect_GetRelatedData_GetColumns(p_modelState, templateGUID)
		DoSelect_GetRelatedData_GetCells(p_modelState, templateGUID)
		DoSelect_GetRelatedData_RemoveUnderscoresFromTableCaptions(p_modelState)
	End Sub

	Private Sub DoSelect_GetRelatedData_RemoveUnderscoresFromTableCaptions(p_modelState As utl.ModelState)

		Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)

	End Sub

	Private Sub DoSelect_GetRelatedData_GetRows(p_modelState As utl.ModelState, templateGUID As Guid)
		Dim s As New Common.Schema.CustomReportTemplateRow

		' Rows are keyed on the CustomReportTemplateGUID field and sorted by template GUID, then
		' Row_Index, so within a template they come back in ascending Row_Index order.
		MyBase.DoSelectWithoutDisplay(p_modelState, s, s.Fn(Common.Schema.CustomReportTemplateRow.Fields.CustomReportTemplateGUID, False),
		  True, String.Format(" ORDER BY {0},{1}", s.Fn(Schema.CustomReportTemplateRow.Fields.CustomReportTemplateGUID, False),
			  s.Fn(Schema.CustomReportTemplateRow.Fields.Row_Index, False)), 0, "*", Nothing, False)

	End Sub
	Private Sub DoSelect_GetRelatedData_GetColumns(p_modelState As utl.ModelState, templateGUID As Guid)
		Dim s As New Common.Schema.CustomReportTemplateColumn

		' Same pattern as the rows, ordered by Column_Index within each template.
		MyBase.DoSelectWithoutDisplay(p_modelState, s, s.Fn(Common.Schema.CustomReportTemplateColumn.Fields.CustomReportTemplateGUID, False),
		  True, String.Format(" ORDER BY {0},{1}", s.Fn(Schema.CustomReportTemplateColumn.Fields.CustomReportTemplateGUID, False),
		  s.Fn(Schema.CustomReportTemplateColumn.Fields.Column_Index, False)), 0, "*", Nothing, False)


	End Sub
	Private Sub DoSelect_GetRelatedData_GetCells(p_modelState As utl.ModelState, templateGUID As Guid)

		' Cells are listed through a separate model state so the DataSet entry DoList writes does
		' not replace the main DataSet; the result is then stored as SecondaryDataset.
		Dim tempMs As New utl.ModelState(String.Empty)
		tempMs.HashTable("GUID") = templateGUID
		DoList(tempMs, New Common.Display.Keys.CustomReportTemplateCell.DisplayList, True)
		Dim ds As DataSet = DirectCast(tempMs.HashTable("DataSet"), DataSet)
		p_modelState.HashTable("SecondaryDataset") = ds

	End Sub

#End Region

#Region " Insert "

	Protected Overrides Sub DoInsert(p_modelState As utl.ModelState)

		Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		Dim cct As New Common.Helpers.Table.CustomReport.Main(ds)
		' The main record must be the first row of the main table; with no row the insert stops
		' before anything is written.
		If Not cct.SetCurrentRowToFirstRow Then
			Throw New ApplicationException("Failed to located primary record for custom report template.")
		End If

		Using d As New DAOHelper(Nothing, Nothing, Nothing)
			Dim fieldName As String = cct.SchemaRef.Fn(Common.Schema.CustomReportTemplateMain.Fields.Report_Template_Name, False)
			Dim reportName As String = cct.Values.ReportTemplateName
			' Builds one equality search on Report_Template_Name and refuses the insert when any
			' record already matches. Copies are checked as well: copying a template named Monthly
			' yields Copy of Monthly, and copying Monthly again fails here because that name now
			' exists.
			Dim item As New Unique.Utilities.Search.Item(fieldName, "=", reportName, DbType.String, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)
			Dim grp As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
			grp.AddItemToSearch(item)

			If RecordInUse(d, cct.SchemaRef.TableName, grp) Then
				Throw New ApplicationException(
				  String.Format("The report template name, {0}, is already in use." &
					"  This template cannot be added.  To add this record, choose a" & _
					" different name if possible, or rename the original template of the same name.",
					reportName))
			End If
		End Using

		' The main record is written before its rows, columns and cells, which carry its GUID in
		' CustomReportTemplateGUID.
		MyBase.DoInsert(p_modelState)
		DoUpdate_UpdateRelatedData(p_modelState)
	End Sub

#End Region

#Region " Update "

	''' <summary>
	''' Performs any standard system update actions
	''' </summary>
	Protected Overrides Sub DoUpdate(p_modelState As utl.ModelState)
		MyBase.DoUpdate(p_modelState)
		DoUpdate_UpdateRelatedData(p_modelState)
	End Sub

	Private Sub DoUpdate_UpdateRelatedData(p_modelState As utl.ModelState)
		' Rows and columns are saved from tables in the main DataSet; cells come from
		' SecondaryDataset, which must be present, as DoSelect and DoInsertBegin put it there.
		DoUpdateWithoutDisplay(p_modelState, "CustomReportTemplateRow", False, Nothing)
		DoUpdateWithoutDisplay(p_modelState, "CustomReportTemplateColumn", False, Nothing)

		Dim ds As DataSet = DirectCast(p_modelState.HashTable("SecondaryDataset"), DataSet)
		MyBase.DoUpdateWithoutDisplay(ds.Tables("CustomReportTemplateCell"), Nothing)


	End Sub

#End Region

#Region " Copy "

	Private Sub DoCopy(p_modelState As utl.ModelState)

		' A supplied DataSet takes precedence, so it is treated as import data even when a GUID is
		' also present.
		If (p_modelState.HashTable.Contains("DataSet")) Then
			DoCopyFromDataset(p_modelState)
		ElseIf (p_modelState.HashTable.Contains("GUID")) Then
			DoCopyFromExistingRecord(p_modelState)
		Else
			Throw New ApplicationException("No data was provided to copy/import a custom report template.")
		End If


	End Sub

	Private Sub DoCopyFromDataset(p_modelState As utl.ModelState)
		Dim dsOriginal As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		DoCopyFromDataset_CheckForRequiredTables(dsOriginal)

		' DoInsertBegin on a fresh model state supplies destination tables with the database's
		' columns, so imported tables only need matching table names.
		Dim insertMs As New utl.ModelState(m_actionClass.InsertBeginKey)
		DoInsertBegin(insertMs)

		Dim dsDestination As DataSet = DirectCast(insertMs.HashTable("DataSet"), DataSet)
		Dim dsCellData As DataSet = DirectCast(insertMs.HashTable("SecondaryDataset"), DataSet)

		Dim t As DataTable = dsDestination.Tables("CustomReportTemplateRow")
		' Gives IsTotalRow a default of False so imported rows lacking that column can still fill
		' it, since required missing columns take their DefaultValue during the copy.
		Dim col As DataColumn = t.Columns(Unique.CAIRS.Common.Schema.CustomReportTemplateRow.Fields.IsTotalRow.ToString)
		col.DefaultValue = False

		' Each imported table goes to the table of the same name in the main DataSet, otherwise to
		' the one in the cell DataSet; tables found in neither are ignored.
		For Each dtOriginal As DataTable In dsOriginal.Tables
			If (dsDestination.Tables.Contains(dtOriginal.TableName)) Then
				DoCopyFromDataset_CopyTable(dtOriginal, dsDestination)
			ElseIf (dsCellData.Tables.Contains(dtOriginal.TableName)) Then
				DoCopyFromDataset_CopyTable(dtOriginal, dsCellData)
			End If
		Next
		' Committing the copied rows leaves them Unchanged, which DoCopyFromTemplate needs before
		' it calls SetAdded on them.
		dsDestination.AcceptChanges()
		dsCellData.AcceptChanges()

		' Imported templates keep their name, with no Copy of prefix; only the new GUID and any
		' warnings are passed back, and the import DataSet is removed from the caller's model
		' state.
		DoCopyFromModelState(insertMs, False)
		p_modelState.HashTable("GUID") = insertMs.HashTable("GUID")
		p_modelState.HashTable.Remove("DataSet")
		p_modelState.HashTable("WarningCollection") = insertMs.HashTable("WarningCollection")
	End Sub

	Private Sub DoCopyFromDataset_CheckForRequiredTables(dsOriginal As DataSet)
		' Import requires all four template tables; the first missing one is named in the
		' exception.
		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "CustomReportTemplateMain")

		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "CustomReportTemplateRow")
		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "CustomReportTemplateColumn")

		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "CustomReportTemplateCell")
	End Sub
	Private Sub DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal As DataSet, tableName As String)

		If (Not dsOriginal.Tables.Contains(tableName)) Then
			Throw New ApplicationException("Missing table in data to import:  " & tableName)
		End If

	End Sub


	Private Sub DoCopyFromDataset_CopyTable(dtOriginal As DataTable, dsDestination As DataSet)
		DoCopyFromDataset_CopyTable(dtOriginal, dsDestination.Tables(dtOriginal.TableName))
	End Sub

	Private Sub DoCopyFromDataset_CopyTable(dtOriginal As DataTable, dtDestination As DataTable)

		' Rows are built column by column from the destination table, so extra source columns are
		' dropped and each copy is added as a new row.
		For Each drOriginal As DataRow In dtOriginal.Rows
			Dim drNew As DataRow = dtDestination.NewRow

			For Each dColDest As DataColumn In dtDestination.Columns
				DoCopyFromDataset_CopyTable_CopyColumnValue(dColDest, drOriginal, drNew)
			Next

			dtDestination.Rows.Add(drNew)

		Next

	End Sub
	Private Sub DoCopyFromDataset_CopyTable_CopyColumnValue(dColDest As DataColumn, drOriginal As DataRow, drNew As DataRow)

		Dim columnName As String = dColDest.ColumnName
		Dim originalTable As DataTable = drOriginal.Table

		' Values are matched by column name. A missing nullable column keeps what NewRow gave it;
		' a missing required column takes its DefaultValue, and with no default the whole import
		' stops. For example, a row table without IsTotalRow gets False.
		If (originalTable.Columns.Contains(columnName)) Then
			drNew(dColDest) = drOriginal(columnName)
		Else

			If (Not dColDest.AllowDBNull) Then
				'Need to populate this field or the database will not allow the insert
				Dim defaultValue As Object = dColDest.DefaultValue

				If (defaultValue Is Nothing OrElse defaultValue Is DBNull.Value) Then
					Dim dtNew As DataTable = drNew.Table
					Throw New ApplicationException("The column, " & dColDest.ColumnName & ", in table, " &
					  dtNew.TableName & ", is required and does not exist in the import data." &
					  "  This column does not have a default value.  Unable to import this data.")
				End If

				drNew(dColDest) = defaultValue

			End If

		End If

	End Sub

	''' <summary>
	''' Loads the existing template with all related data through DoSelect, then inserts it as a
	''' copy whose name gets the Copy of prefix.
	''' </summary>
	Private Sub DoCopyFromExistingRecord(p_modelState As utl.ModelState)
		DoSelect(p_modelState)
		DoCopyFromModelState(p_modelState, True)
	End Sub

	Private Sub DoCopyFromModelState(p_modelState As utl.ModelState, renameAsCopy As Boolean)

		' DoCopyFromTemplate rewrites the keys in the model state's tables through the Template
		' wrapper, so the later reads, the cleanup and the insert all see the new GUIDs.
		Dim ct As New Unique.CAIRS.Core.Business.CustomReport.Template(p_modelState)
		DoCopyFromTemplate(ct)

		Dim mainValues As Common.Helpers.Table.CustomReport.Main.FieldValueClass = ct.Data.RawData.GetMainRecordValues
		If (renameAsCopy) Then
			mainValues.ReportTemplateName = "Copy of " & mainValues.ReportTemplateName
		End If

		' Runs after DoCopyFromTemplate has marked the cells Added; clearing a field here leaves
		' them Added.
		DoCopyFromModelState_CleanInvalidWorkFlowFields(p_modelState)

		DoInsert(p_modelState)
		' Returns the new template's GUID and drops both datasets from the model state.
		p_modelState.HashTable("GUID") = mainValues.GUID

		p_modelState.HashTable.Remove("DataSet")
		p_modelState.HashTable.Remove("SecondaryDataset")

	End Sub

	Private Sub DoCopyFromModelState_CleanInvalidWorkFlowFields(p_modelState As utl.ModelState)

		Dim ds As DataSet = DirectCast(p_modelState.HashTable("SecondaryDataset"), DataSet)
		Dim ctcTemplate As New Common.Schema.CustomReportTemplateCell
		Dim ctcTable As DataTable = ds.Tables(ctcTemplate.TableName)
		Dim colCustomFieldGuid As DataColumn = ctcTable.Columns(ctcTemplate.Fn(Common.Schema.CustomReportTemplateCell.Fields.WorkOrderCustomFieldGUID, False))
		Dim invalidRowCount As Integer


		Using cfData As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.WorkFlowCustomField.DTOBasic)()
			Dim cf As Unique.DTO.Table.WorkFlowCustomField.DTOBasic = cfData.GetNullDTO

			For Each dr As DataRow In ctcTable.Rows
				' Cells with no custom field GUID are skipped. Every other GUID is looked up,
				' reusing one DTO as the buffer, and one with no matching custom field is cleared
				' to DBNull and counted. For example, five cells with two unknown GUIDs give a
				' warning starting with 2.
				Dim value As Guid = utl.GuidHelper.ObjectToGuid(dr(colCustomFieldGuid))
				If (value = Guid.Empty) Then Continue For
				Dim exists As Boolean = cfData.TryLoadDataByGuid(value, cf)
				If (Not exists) Then
					dr(colCustomFieldGuid) = DBNull.Value
					invalidRowCount += 1
				End If
			Next

		End Using


		If (invalidRowCount > 0) Then
			AddWarningToModelState(p_modelState,
			  invalidRowCount.ToString & " custom work order field(s) that did not exist in this database" &
			  " were removed from the import template.")
		End If


	End Sub


	Private Sub DoCopyFromTemplate(template As Unique.CAIRS.Core.Business.CustomReport.Template)

		Dim mainInsert As Common.Helpers.Table.CustomReport.Main.FieldValueClass = template.Data.RawData.GetMainRecordValues
		' The main record gets a new GUID. Committing its table and then calling SetAdded turns it
		' into a row to insert rather than update, since SetAdded only works on Unchanged rows.
		mainInsert.GUID = Guid.NewGuid()
		mainInsert.DataRow.Table.AcceptChanges()
		mainInsert.DataRow.SetAdded()

		' The lookup managers are taken before any row or column GUID changes; the cell loop finds
		' rows and columns through them by their old GUIDs and reads each record's new GUID.
		Dim rlm As Unique.CAIRS.Core.Business.CustomReport.Base.Data.RowLookupManager = template.Data.RawData.GetRowLookupManager
		Dim clm As Unique.CAIRS.Core.Business.CustomReport.Base.Data.ColumnLookupManager = template.Data.RawData.GetColumnLookupManager
		Dim celm As Unique.CAIRS.Core.Business.CustomReport.Base.Data.CellLookupManager = template.Data.RawData.GetCellLookupManager

		Dim rowH As New Common.Helpers.Table.CustomReport.Row(template.Data.RawData.DtRow)
		' Each row and column moves to the new template GUID and gets a new GUID of its own.
		For Each dr As DataRow In rowH.Table.Rows
			Dim rowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass = rowH.GetRowValues(dr)
			rowValues.CustomReportTemplateGUID = mainInsert.GUID
			rowValues.GUID = Guid.NewGuid()
		Next
		rowH.Table.AcceptChanges()

		Dim columnH As New Common.Helpers.Table.CustomReport.Column(template.Data.RawData.DtColumn)
		For Each dr As DataRow In columnH.Table.Rows
			Dim colValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass = columnH.GetRowValues(dr)
			colValues.CustomReportTemplateGUID = mainInsert.GUID
			colValues.GUID = Guid.NewGuid()
		Next
		columnH.Table.AcceptChanges()

		Dim cellH As New Common.Helpers.Table.CustomReport.Cell(template.Data.RawData.DtCell)
		For Each dr As DataRow In cellH.Table.Rows


			Dim cellValues As Common.Helpers.Table.CustomReport.Cell.FieldValueClass = cellH.GetRowValues(dr)

			' A cell whose row or column is not in the template is deleted, and AcceptChanges
			' below removes it. For example, a cell pointing at row A, now renamed A', is
			' re-pointed to A', while a cell pointing at an unknown row is dropped.
			If (Not rlm.RowExists(cellValues.RowGUID)) Then
				dr.Delete()
				Continue For
			End If
			If (Not clm.ColumnExists(cellValues.ColumnGUID)) Then
				dr.Delete()
				Continue For
			End If

			cellValues.GUID = Guid.NewGuid()

			Dim temp As Common.Helpers.Table.CustomReport.Row.FieldValueClass = rlm.RowValue(cellValues.RowGUID)
			cellValues.RowGUID = temp.GUID

			Dim temp2 As Common.Helpers.Table.CustomReport.Column.FieldValueClass = clm.ColumnValue(cellValues.ColumnGUID)
			cellValues.ColumnGUID = temp2.GUID

			cellValues.CustomReportTemplateGUID = mainInsert.GUID

		Next
		cellH.Table.AcceptChanges()

		' After the new keys are committed, every remaining row is marked Added, so the later
		' insert writes them all as new records.
		DoCopyFromTemplate_SetRowsInTableAsAdded(rowH.Table)
		DoCopyFromTemplate_SetRowsInTableAsAdded(columnH.Table)
		DoCopyFromTemplate_SetRowsInTableAsAdded(cellH.Table)

	End Sub

	Private Sub DoCopyFromTemplate_SetRowsInTableAsAdded(dt As DataTable)

		For Each dr As DataRow In dt.Rows
			dr.SetAdded()
		Next

	End Sub





#End Region
End Class
