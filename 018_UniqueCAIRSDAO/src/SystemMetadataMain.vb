' Routes system-metadata requests: the constructor registers schema and display settings,
' ManageCustomActionKey sends seven custom action keys to private handlers, and DoSelect replaces
' the standard single-record load. Every handler talks to the caller through
' p_modelState.HashTable, reading inputs such as "Category", "CustomerName" or "DTOSingle" and
' writing results under keys such as "ReturnValue", "JsonData", "DataSet", "Bundle" and
' "AnalyticInfo". MetaDB does the loading and merging, MetaValidationForCairsDotNet does the
' scanning, Generate builds the schema and CairsAnalytics supplies analytics. Keys not listed here
' go to the base class.
Imports Unique.Framework.MetaAssoc.Test
Imports Unique.DTO.Table
Imports Unique.Meta.Def
Imports Unique.Meta.Query
Imports Unique.Meta.Report
Imports Unique.Meta.SystemLibrary
Imports Unique.Meta.Util
Imports Unique.Meta.Validation

Public Class SystemMetadataMain : Inherits DAOBase


#Region " Settings "
	''' <summary>
	''' Shared by all instances and overwritten each time Settings runs, that is, once per
	''' construction.
	''' </summary>
	Shared m_actionClass As Common.Actions.SystemMetadataMain

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Must be Shared because it is evaluated inside the MyBase.New call, before instance members
	''' can be used.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SystemMetadataMain
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "System Metadata")
		helper.SourceSchema = New Common.Schema.SystemMetadataMain
		helper.Displays.InsertUpdate = "SystemMetadataMain.InsertUpdate"
		helper.Displays.ListClass = New Common.Display.Keys.SystemMetadataMain.DisplayList

		Return helper
	End Function

	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "SystemMetadataMain.UPDATE.Merge"
				DoMergeMetaJSONStorage(p_modelState)

			Case "SystemMetadataMain.UPDATE.MetadataScan"
				DoMetadataScan(p_modelState)

			Case "SystemMetadataMain.SELECT.GenerateSchema"
				GenerateSchema(p_modelState)

			Case "SystemMetadataMain.LIST.Export"
				ExportMetadata(p_modelState)

			Case "SystemMetadataMain.UPDATE.RunDeveloperTests"
				RunDeveloperTests(p_modelState)

			Case "SystemMetadataMain.SELECT.GetAnalyticBundle"
				GetAnalyticBundle(p_modelState)

			Case "SystemMetadataMain.SELECT.GetAnalyticInfo"
				GetAnalyticInfo(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)

		End Select
	End Sub

	''' <summary>
	''' Runs every developer test under the core user and returns only the text form of the result
	''' set, under "ReturnMessage".
	''' </summary>
	Private Sub RunDeveloperTests(p_modelState As Utilities.ModelState)
		Dim results As Meta.Tests.TestResultSet = TestManager.RunAllTests(m_UserPrivs.CoreUser)
		p_modelState.HashTable("ReturnMessage") = results.ToString
	End Sub


	''' <summary>
	''' Reads only; it bundles the records of the requested category with the associations whose
	''' parent is in that category, and returns the storage object itself, not serialized, under
	''' "ReturnValue".
	''' </summary>
	Private Sub ExportMetadata(p_modelState As Utilities.ModelState)
		Dim category As SystemMetadataCategory = DirectCast(p_modelState.HashTable("Category"), SystemMetadataCategory)
		Dim storageObject As New MetaJSONStorage
		storageObject.PrimaryList = MetaDB.LoadByCategory(category)
		storageObject.AssociationList = MetaDB.LoadAssociationByParentCategory(category)
		p_modelState.HashTable("ReturnValue") = storageObject
	End Sub


	''' <summary>
	''' The progress events are wired to the empty handlers below, so progress is accepted and
	''' discarded, and only the generated metadata reaches the model state under "JsonData".
	''' </summary>
	Private Sub GenerateSchema(p_modelState As Utilities.ModelState)
		Dim g As New Unique.CAIRS.Generate

		AddHandler g.ProgressUpdate, AddressOf DefaultProgressUpdate
		AddHandler g.ProgressComplete, AddressOf DefaultProgressComplete

		p_modelState.HashTable("JsonData") = g.GenerateSchemaMetadata(False)

	End Sub

	''' <summary>
	''' Empty on purpose so that Generate's completion event has a target; it does nothing.
	''' </summary>
	Private Sub DefaultProgressComplete()

	End Sub

	''' <summary>
	''' The optional parameters let this empty handler accept whatever arguments ProgressUpdate
	''' passes; they are ignored.
	''' </summary>
	Private Sub DefaultProgressUpdate(Optional value As Integer = 0, Optional description As String = Nothing, Optional maxValue As Integer = 0, Optional canCancel As Boolean? = Nothing)

	End Sub

	''' <summary>
	''' The whole model state is handed to MetaDB.MergeStorage, which reads its own inputs from it.
	''' </summary>
	Private Sub DoMergeMetaJSONStorage(p_modelState As Utilities.ModelState)
		MetaDB.MergeStorage(p_modelState, False)
	End Sub

	''' <summary>
	''' "DataSet" is written only when the scan produced at least one table of failed reports, so an
	''' absent key means no failure table was produced.
	''' </summary>
	Private Sub DoMetadataScan(p_modelState As Utilities.ModelState)
		Dim vFCD As New MetaValidationForCairsDotNet
		vFCD.ScanMetadata()
		If vFCD.DSofFailedReports.Tables.Count > 0 Then
			p_modelState.HashTable("DataSet") = vFCD.DSofFailedReports
		End If
	End Sub

	''' <summary>
	''' "CustomerName" must be present, because calling ToString on a missing entry throws
	''' NullReferenceException. The bundle goes back as a JSON string from Newtonsoft.Json, not as
	''' an object.
	''' </summary>
	Private Sub GetAnalyticBundle(p_modelState As Utilities.ModelState)
		Dim custName As String = p_modelState.HashTable("CustomerName").ToString
		Dim bundle As Analytics = CairsAnalytics.GetCustomerAnalyticBundle(m_UserPrivs.CoreUser, custName)

		Dim JSONObject As String = Newtonsoft.Json.JsonConvert.SerializeObject(bundle)

		p_modelState.HashTable.Add("Bundle", JSONObject)
	End Sub

	''' <summary>
	''' Takes no input from the model state and, unlike GetAnalyticBundle, stores the object as it
	''' is, without serializing it.
	''' </summary>
	Private Sub GetAnalyticInfo(p_modelState As Utilities.ModelState)
		Dim info As AnalyticInfo = AnalyticInfo.GetAnalyticInfo
		p_modelState.HashTable.Add("AnalyticInfo", info)
	End Sub

#End Region

	''' <summary>
	''' Loads one metadata record by category and key, loads matching associations when asked, runs
	''' the insert/update display list and, when the parent is an external integration, also loads
	''' that integration for ReportIntegrationGroup to save later.
	''' </summary>
	Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
		Dim metadataAssoc As New Unique.DTO.Table.SystemMetadataMain.SchemaName
		Dim metadataDTO As DTO.Table.SystemMetadataMain.DTOBasic = DirectCast(p_modelState.HashTable("DTOSingle"), Unique.DTO.Table.SystemMetadataMain.DTOBasic)
		Dim metatadataSearchGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group
		' The search group takes the requested category and key before the DTO is replaced by the
		' loaded record, so it always filters on what the caller asked for.
		metatadataSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(metadataAssoc.FnMetadataCategory(False), "=", metadataDTO.MetadataCategory, DbType.Byte))
		metatadataSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(metadataAssoc.FnMetadataKey(False), "=", metadataDTO.MetadataKey, DbType.String))

		'make sure that the keys aren't empty
		If String.IsNullOrEmpty(metadataDTO.MetadataKey) Then Throw New Utilities.UniqueException("The selected report does not include the key.  Unable to load record.")
		' An empty key or an Undefined category stops the method with a UniqueException before any
		' load is tried.
		If metadataDTO.MetadataCategory = SystemMetadataCategory.Undefined Then Throw New Utilities.UniqueException("The selected report does not include the category.  Unable to load record.")

		' The caller's DTO is thrown away here; from now on metadataDTO is the stored record.
		metadataDTO = MetaDB.LoadSingle(metadataDTO.MetadataCategory, metadataDTO.MetadataKey)

		' TryCast lets a missing or differently typed entry skip the lookup. When a criteria DTO
		' is present, the same key is overwritten with the List of matches, so its type changes
		' from DTOBasic to List.
		Dim AssocDTO As Unique.DTO.Table.SystemMetadataAssociation.DTOBasic = TryCast(p_modelState.HashTable("SystemMetadataAssociation"), Unique.DTO.Table.SystemMetadataAssociation.DTOBasic)
		If AssocDTO IsNot Nothing Then
			Dim associations As List(Of Unique.DTO.Table.SystemMetadataAssociation.DTOBasic) = SystemMetadataAssocLoader.LoadByCriteria(AssocDTO)
			p_modelState.HashTable("SystemMetadataAssociation") = associations
		End If

		p_modelState.HashTable("DTOSingle") = metadataDTO
		' Both the loaded record and the search group are in the model state by the time DoList
		' runs.
		p_modelState.HashTable("SearchController_SearchGroup") = metatadataSearchGroup

		DoList(p_modelState, New Common.Display.Keys.SystemMetadataMain.DisplayInsertUpdate, True)

		' The ?. operator turns a missing "ParentKey" into Nothing, so a missing or empty key ends
		' the method without a parent lookup.
		Dim parentKey = p_modelState.HashTable("ParentKey")?.ToString
		If String.IsNullOrEmpty(parentKey) Then Exit Sub

		Dim parentCategory = p_modelState.HashTable("ParentCategory")
		If parentCategory Is Nothing Then Exit Sub

		Dim parentCategoryEnum = DirectCast(parentCategory, SystemMetadataCategory)
		' Only ExternalIntegration triggers a load; for any other parent category "CustomDTOValue"
		' is left as it was.
		If parentCategoryEnum = SystemMetadataCategory.ExternalIntegration Then
			Dim extInteg = CustomExternalIntegration.Load(parentKey)
			p_modelState.HashTable("CustomDTOValue") = extInteg
		End If
	End Sub


End Class
