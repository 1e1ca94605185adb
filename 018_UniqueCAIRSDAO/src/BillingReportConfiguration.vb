' Sets up data-access objects for billing report templates and their header, section and combined
' parts, each handing a settings helper to the DAOBase constructor. The main configuration class
' also handles two custom action keys: one builds a report PDF, the other copies or imports a
' template. A copy starts from an imported DataSet or a stored template's GUID, then gets fresh
' GUIDs and a report name check, and is saved as main, header and body inserts. The model state
' HashTable carries every input and output between these steps.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Core.Business.Billing
Imports Unique.CAIRS.Common.Actions.Extensions
Imports System.Data.Common
Imports Unique.CAIRS.Common.Actions.Extensions.Cloning

Public Class BillingReportConfiguration
	Inherits DAOBase

#Region "Properties"

	''' <summary>
	''' Shared, so each constructor's Settings call replaces it, and ManageCustomActionKey compares
	''' against the keys of the instance built last.
	''' </summary>
	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingReportConfiguration

#End Region

#Region "New"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#End Region

#Region "Methods"

#Region "Methods - Shared"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.BillingReportConfiguration

		Dim rVal As New DAOBaseHelper(m_actionClass, "Billing Report Configuration")
		rVal.SourceSchema = New Unique.CAIRS.Common.Schema.ReportConfigurationMain

		rVal.Displays.InsertUpdate = GetType(BillingReportConfiguration).Name & ".InsertUpdate"
		rVal.Displays.ListClass = m_actionClass.DisplayList

		Return rVal
	End Function


#End Region

#Region "Methods - Protected"
	''' <summary>
	''' Sends the report generation and copy keys to private handlers and every other key to the
	''' base class, so a new custom key must be matched here before Case Else.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case m_actionClass.GenerateReportBytesKey
				GenerateReportBytes(p_modelState)

			Case m_actionClass.CopyKey
				DoCopy(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub
#End Region

#Region "Methods - Private"
	''' <summary>
	''' Returns the PDF through the model state as BillExecution_PDFFileName and
	''' BillExecution_PDFBytes. In preview mode the configuration comes from the unsaved DataSet in
	''' the model state and no bill GUID is required; otherwise it is loaded by
	''' Report_ReportTemplateGuid and a missing bill GUID raises an error.
	''' </summary>
	Private Sub GenerateReportBytes(p_modelState As Unique.Utilities.ModelState)

		Dim reportTemplateGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("Report_ReportTemplateGuid"))

		Dim config As Core.Business.Billing.Report.Config.Main

		Dim isPreviewMode As Boolean = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("Report_PreviewMode"), False)
		If isPreviewMode Then
			Dim ds As System.Data.DataSet =
				p_modelState.HashTable("DataSet")
			config = Core.Business.Billing.Report.Config.Main.LoadFromDataSet(ds)
			config.IsPreview = True
		Else
			Using cmd As New Core.Business.Billing.Report.Config.Command.LoadByGuid
				config = cmd.LoadConfiguration(reportTemplateGuid)
			End Using
		End If


		Dim billGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		' In preview mode an empty GUID is passed on to BuildReportInMemory unchanged.
		If billGuid = Guid.Empty Then
			If Not isPreviewMode Then
				Throw New ApplicationException("No reference to the bill was provided to generate the billing report against.")
			End If
		End If

		Dim currencySymbol As String

		Using rule As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
			currencySymbol = rule.GetValue("Current_Currency_Symbol")
		End Using


		Using rule As New Core.Business.Billing.Report.Builder.CustomReportGenerator(config, currencySymbol)

			' Orientation is set before BuildReportInMemory runs, so it applies to the bytes
			' produced.
			rule.IsLandscape = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("IsLandscape"), False)

			p_modelState.HashTable("BillExecution_PDFFileName") = rule.DefaultFileName

			p_modelState.HashTable("BillExecution_PDFBytes") = rule.BuildReportInMemory(billGuid)

		End Using

	End Sub

	''' <summary>
	''' A DataSet in the model state means an import and takes precedence over a GUID, which means
	''' duplicating a stored template; with neither, an error is raised.
	''' </summary>
	Private Sub DoCopy(p_modelState As Unique.Utilities.ModelState)
		If p_modelState.HashTable.Contains("DataSet") Then
			DoCopyFromDataset(p_modelState)
		ElseIf p_modelState.HashTable.Contains("GUID") Then
			DoCopyFromExistingRecord(p_modelState)
		Else
			Throw New ApplicationException("No data was provided to copy/import a custom report template.")
		End If
	End Sub

	''' <summary>
	''' Rebuilds the import inside an empty template DataSet so only known tables and columns
	''' survive: tables the template lacks are skipped and extra columns dropped. AcceptChanges
	''' leaves the copied rows Unchanged before the DataSet replaces the import in the model state;
	''' imports keep their report name.
	''' </summary>
	Private Sub DoCopyFromDataset(p_modelState As Utilities.ModelState)
		Dim dsImport As System.Data.DataSet = p_modelState.HashTable("DataSet")

		DoCopyFromDataset_CheckForRequiredTables(dsImport)

		Dim dsNew As System.Data.DataSet

		Using cmd As New Common.Helpers.DAOCore.Report.Config.Loader
			dsNew = cmd.CreateEmptyBillingReportTemplateDataSet

			For Each tOriginal As System.Data.DataTable In dsImport.Tables
				If dsNew.Tables.Contains(tOriginal.TableName) Then
					DoCopyFromDataset_CopyTable(tOriginal, dsNew)
				End If
			Next

			dsNew.AcceptChanges()

			p_modelState.HashTable("DataSet") = dsNew

		End Using

		DoCopyFromModelState(p_modelState, False)
	End Sub

	''' <summary>
	''' Stops the import before any copying when a table it depends on is absent.
	''' </summary>
	Private Sub DoCopyFromDataset_CheckForRequiredTables(dsOriginal As System.Data.DataSet)

		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "ReportConfigurationMain")
		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "BillingReportConfigurationHeaderRow")
		DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal, "BillingReportConfigurationHeaderRow")

	End Sub

	Private Sub DoCopyFromDataset_CheckForRequiredTables_ErrorIfMissingTable(dsOriginal As System.Data.DataSet, tableName As String)
		If Not dsOriginal.Tables.Contains(tableName) Then
			Throw New ApplicationException("Missing table in data to import:  " & tableName)
		End If
	End Sub

	Private Sub DoCopyFromDataset_CopyTable(dtOriginal As System.Data.DataTable, dsDestination As System.Data.DataSet)
		DoCopyFromDataset_CopyTable(dtOriginal, dsDestination.Tables(dtOriginal.TableName))
	End Sub

	''' <summary>
	''' Walks the destination's columns, not the source's, so each template column gets a decision
	''' for every row.
	''' </summary>
	Private Sub DoCopyFromDataset_CopyTable(dtOriginal As System.Data.DataTable, dtDestination As System.Data.DataTable)
		Dim drNew As System.Data.DataRow

		For Each rOriginal As System.Data.DataRow In dtOriginal.Rows
			drNew = dtDestination.NewRow

			For Each cDest As DataColumn In dtDestination.Columns
				DoCopyFromDataset_CopyTable_CopyColumnValue(cDest, rOriginal, drNew)
			Next

			dtDestination.Rows.Add(drNew)
		Next
	End Sub

	''' <summary>
	''' When the source lacks a column, a nullable destination keeps what NewRow gave it, a required
	''' one takes its DefaultValue, and a required one without a default stops the import. Example:
	''' destination A and C, C required with default 0, source A and B: A is copied, B ignored, C
	''' set to 0; with no default on C the error names C and its table.
	''' </summary>
	Private Sub DoCopyFromDataset_CopyTable_CopyColumnValue(dColDest As DataColumn, drOriginal As DataRow, drNew As DataRow)
		Dim colName As String = dColDest.ColumnName
		Dim originalTable As System.Data.DataTable = drOriginal.Table

		If Not originalTable.Columns.Contains(colName) Then
			If Not dColDest.AllowDBNull Then
				Dim defaultValue As Object = dColDest.DefaultValue
				If defaultValue Is Nothing OrElse defaultValue Is System.DBNull.Value Then
					Dim dt As DataTable = drNew.Table
					Throw New System.ApplicationException("The column, " & dColDest.ColumnName & ", in table, " & dt.TableName & ", is required and does not exist in the import data.  This column does not have a default value.  Unable to import this data.")
				Else
					drNew(dColDest) = defaultValue
				End If
			End If
		Else
			drNew(dColDest) = drOriginal(colName)
		End If
	End Sub


	''' <summary>
	''' Places the stored template's DataSet in the model state and copies it with 'Copy of '
	''' prefixed to the report name.
	''' </summary>
	Private Sub DoCopyFromExistingRecord(p_modelState As Unique.Utilities.ModelState)
		Using loader As New Common.Helpers.DAOCore.Report.Config.Loader
			Dim templateGuid As Guid = _
				  Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

			Dim template As Common.Helpers.DAOCore.Report.Config.BillingReportTemplateData =
				loader.LoadBillingReportTemplate(templateGuid)

			p_modelState.HashTable("DataSet") = template.Main.Table.DataSet
		End Using

		DoCopyFromModelState(p_modelState, True)
	End Sub


	''' <summary>
	''' Final step for both import and duplicate: wraps the model state's DataSet, gives it new
	''' identities, checks names, then saves. On success the model state's GUID holds the new main
	''' record and the DataSet keys are cleared.
	''' </summary>
	Private Sub DoCopyFromModelState(p_modelState As Unique.Utilities.ModelState, renameAsCopy As Boolean)
		Using loader As New Common.Helpers.DAOCore.Report.Config.Loader
			Dim ds As System.Data.DataSet =
				p_modelState.HashTable("DataSet")

			Dim template As Common.Helpers.DAOCore.Report.Config.BillingReportTemplateData =
				loader.LoadBillingReportTemplate(ds)

			DoCopyFromTemplate(template)

			Dim fvMain As Common.Helpers.Table.Report.Config.Main.FieldValueClass =
				template.Main.Values

			' Example: 'Q1 Bill' becomes 'Copy of Q1 Bill'; copying that again gives 'Copy of Copy
			' of Q1 Bill'.
			If renameAsCopy Then
				fvMain.ReportName = "Copy of " & fvMain.ReportName
			End If

			' Names are checked after renaming, so the clash test uses the new name, and any name
			' already stored aborts the copy before anything is saved.
			For Each drExisting As System.Data.DataRow In template.Main.Table.Rows
				Dim fvExisting As Common.Helpers.Table.Report.Config.Main.FieldValueClass =
					template.Main.GetRowValues(drExisting)

				ThrowErrorIfReportNameInUse(fvExisting.ReportName)
			Next


			' Main is written before header and body, whose rows carry the main GUID set in
			' DoCopyFromTemplate.
			DoUpdateWithoutDisplay(template.Main.Table, Nothing)
			DoUpdateWithoutDisplay(template.Header.Table, Nothing)
			DoUpdateWithoutDisplay(template.Body.Table, Nothing)

			p_modelState.HashTable("GUID") = fvMain.GUID

			p_modelState.HashTable.Remove("DataSet")
			p_modelState.HashTable.Remove("SecondaryDataset")

		End Using
	End Sub

	''' <summary>
	''' Selects Report_Name where it equals the given name; a non-empty scalar result means the name
	''' is taken.
	''' </summary>
	Private Sub ThrowErrorIfReportNameInUse(reportName As String)
		Dim table As New Common.Schema.ReportConfigurationMain
		Dim DAOManager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager

		With DAOManager.CreateCommandBuilder
			.AddSelectClause()

			.AddRawSQLText(table.Fn(table.Fields.Report_Name))

			.AddFromClause()
			.AddRawSQLText(table.TableName)

			.AddWhereClause()
			.AddSQLExpression(table.Fn(table.Fields.Report_Name), "=", reportName, DbType.String)

			Using cmd As System.Data.Common.DbCommand = .BuildDbCommand
				Dim existingName As String = _
						Utilities.StringManip.ObjectToString(DAOManager.ExecutionManager.ExecuteScalar(cmd))

				If Not (existingName = String.Empty) Then
					Throw New Utilities.UniqueException("The report name, '" & reportName & "' is already in use.  If you would still like to import this template, please rename or delete the existing template first.")
				End If
			End Using
		End With
	End Sub

	''' <summary>
	''' New GUIDs make the copy insert new records instead of overwriting the source, and each
	''' header and body row is pointed at the new main GUID.
	''' </summary>
	Private Sub DoCopyFromTemplate(template As Common.Helpers.DAOCore.Report.Config.BillingReportTemplateData)
		Dim fvMain As Common.Helpers.Table.Report.Config.Main.FieldValueClass = _
			template.Main.Values

		'First, create a new GUID for billing report configuration.
		fvMain.GUID = Guid.NewGuid
		' DataRow.SetAdded only works on Unchanged rows, so pending edits, including the new GUID,
		' are accepted first; the same reason puts AcceptChanges after each loop below.
		fvMain.DataRow.Table.AcceptChanges()
		fvMain.DataRow.SetAdded()

		'Then, assign the new GUID to each header
		For Each dr As System.Data.DataRow In template.Header.Table.Rows
			Dim fvHeader As Common.Helpers.Table.Report.Config.BillingReportHeaderRow.FieldValueClass = _
				template.Header.GetRowValues(dr)

			fvHeader.ReportConfigurationGUID = fvMain.GUID
			fvHeader.GUID = Guid.NewGuid()
		Next
		template.Header.Table.AcceptChanges()

		'And do the same to the body
		For Each dr As System.Data.DataRow In template.Body.Table.Rows
			Dim fvBody As Common.Helpers.Table.Report.Config.BillingReportBody.FieldValueClass = _
				template.Body.GetRowValues(dr)

			fvBody.ReportConfigurationGUID = fvMain.GUID
			fvBody.GUID = Guid.NewGuid()
		Next
		template.Body.Table.AcceptChanges()


		'Finally, set all rows as 'added' so that they'll be inserted.
		DoCopyFromTemplate_SetRowsInTableAsAdded(template.Header.Table)
		DoCopyFromTemplate_SetRowsInTableAsAdded(template.Body.Table)

	End Sub

	Private Sub DoCopyFromTemplate_SetRowsInTableAsAdded(dt As System.Data.DataTable)

		For Each dr As System.Data.DataRow In dt.Rows
			dr.SetAdded()
		Next

	End Sub

#End Region

#End Region

End Class


Public Class BillingReportConfigurationHeader
	Inherits DAOBase

#Region "Properties"

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingReportConfigurationHeader

#End Region

#Region "New"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#End Region

#Region "Methods"

#Region "Methods - Shared"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.BillingReportConfigurationHeader

		Dim rVal As New DAOBaseHelper(m_actionClass, "Billing Report Configuration Header")
		' Header rows are listed under a parent, whose GUID field name comes from the action
		' class's list display.
		rVal.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		rVal.SourceSchema = New Unique.CAIRS.Common.Schema.BillingReportConfigurationHeaderRow

		rVal.Displays.ListClass = m_actionClass.DisplayList

		Return rVal
	End Function

#End Region

#End Region

End Class
Public Class BillingReportConfigurationItemCombined
	Inherits DAOBase

#Region "Properties"

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingReportConfigurationItemCombined

#End Region

#Region "New"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#End Region

#Region "Methods"

#Region "Methods - Shared"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.BillingReportConfigurationItemCombined

		Dim rVal As New DAOBaseHelper(m_actionClass, "Billing Report Configuration Combined Item")
		rVal.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		rVal.SourceSchema = New Unique.CAIRS.Common.Schema.ReportConfigurationCombined

		rVal.Displays.ListClass = m_actionClass.DisplayList

		Return rVal
	End Function

#End Region

#End Region

End Class
Public Class BillingReportConfigurationMainCombined
	Inherits DAOBase

#Region "Properties"

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingReportConfigurationMainCombined

#End Region

#Region "New"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#End Region

#Region "Methods"

#Region "Methods - Shared"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.BillingReportConfigurationMainCombined

		Dim rVal As New DAOBaseHelper(m_actionClass, "Billing Report Configuration Combined")
		' Uses the same ReportConfigurationMain schema as BillingReportConfiguration but its own
		' display keys and no custom actions.
		rVal.SourceSchema = New Unique.CAIRS.Common.Schema.ReportConfigurationMain

		rVal.Displays.InsertUpdate = GetType(BillingReportConfigurationMainCombined).Name & ".InsertUpdate"
		rVal.Displays.ListClass = m_actionClass.DisplayList

		Return rVal
	End Function

#End Region

#End Region

End Class

Public Class BillingReportConfigurationSection
	Inherits DAOBase

#Region "Properties"

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingReportConfigurationSection

#End Region

#Region "New"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#End Region

#Region "Methods"

#Region "Methods - Shared"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.BillingReportConfigurationSection

		Dim rVal As New DAOBaseHelper(m_actionClass, "Billing Report Configuration Section")
		rVal.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		rVal.SourceSchema = New Unique.CAIRS.Common.Schema.BillingReportConfigurationSection

		rVal.Displays.ListClass = m_actionClass.DisplayList

		Return rVal
	End Function

#End Region

#End Region

End Class
