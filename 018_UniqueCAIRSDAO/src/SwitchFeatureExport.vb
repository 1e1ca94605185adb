Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Linq
Imports System.Collections.Generic
Imports System.Data.Common

''' <summary>
''' Exports marked switch features into one dataset, each with its code, dependencies, software
''' load, custom fields and lists, plus all section records.
''' </summary>
Public Class SwitchFeatureExport
	Inherits DAOBase

	Private Shared m_actionClass As Common.Actions.SwitchFeatureExport

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Shared because it runs as the base constructor argument, before the instance exists; it
	''' replaces the shared action class on every construction.
	''' </summary>
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SwitchFeatureExport

		Dim daoSettings As New DAOBaseHelper(m_actionClass, "Switch Feature Export")
		daoSettings.SourceSchema = New Common.Schema.SwitchFeature
		daoSettings.Displays.InsertUpdate = "SwitchFeatureExport.InsertUpdate"
		daoSettings.Displays.ListClass = m_actionClass.DisplayList
		Return daoSettings
	End Function

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

		Select Case p_modelState.ActionKey
			' Both action keys run the same export.
			Case "SwitchFeatureExport.LIST.DoFeatureExport", "SwitchFeatureExport.LIST.DoFeatureExportAllInOne"
				Me.DoFeatureExport(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#Region " DoFeatureExportAllInOne "

	Private Sub AddOrMergeTableInDataset(ByVal dsMain As DataSet, ByVal dtAddOrMerge As DataTable)
		If dsMain.Tables.Contains(dtAddOrMerge.TableName) Then
			' A table whose name is already in the dataset has its rows copied into the existing
			' table rather than added a second time.
			MergeTableDataAboveExistingData(dsMain.Tables(dtAddOrMerge.TableName), dtAddOrMerge)
		Else
			dsMain.Tables.Add(dtAddOrMerge)
		End If
	End Sub

	''' <summary>
	''' Each source row goes to index 0, so the copied rows end up above the existing ones in
	''' reverse order: existing [X] plus source [A, B] gives [B, A, X].
	''' </summary>
	Private Sub MergeTableDataAboveExistingData(ByVal dtDestination As DataTable, ByVal dtSource As DataTable)
		For Each dr As DataRow In dtSource.Rows
			Dim drNew As DataRow = dtDestination.NewRow()
			For Each dc As DataColumn In dtSource.Columns
				drNew(dc) = dr(dc.Ordinal)
			Next dc
			dtDestination.Rows.InsertAt(drNew, 0)
		Next dr
		' Marks the copied rows Unchanged, so they are not seen as pending inserts.
		dtDestination.AcceptChanges()
	End Sub

#End Region

	Private Sub DoFeatureExport(ByRef p_modelState As ModelState)
		Dim schSFC As New Common.Schema.SwitchFeatureCode
		Dim dsTemp As New DataSet

		Dim schSFCodeView As New SwitchFeatureByType
		Dim dtFeatures As DataTable
		' Holds the marked feature codes; with no rows the result holds only the section table.
		dtFeatures = p_modelState.HashTable("DataTable")

		' this loops through every row of the incoming data table that was saved in the prestep 
		For Each dr As DataRow In dtFeatures.Rows

			' Create a new dataset for each feature, to be returned to the calling program as the complete
			' detail for each marked feature.
			Dim dsThisFeature As New DataSet
			' The selects below fill the dataset stored under "DataSet", so it must be swapped to
			' this feature's dataset before they run.
			p_modelState.HashTable("DataSet") = dsThisFeature
			Dim featurecodeGUID As Guid = GuidHelper.ObjectToGuid(dr(schSFCodeView.Fn(SwitchFeatureByType.Fields.FeatureCodeGUID)))


			' Find the Real feature GUID.  The old process relied on the FC and SFC records matching in
			' the database - not necessarily the case.
			' use the SFC guid to find the associated FC guid

			Dim thisFeatureGUID As Guid = Me.DoFeatureExport_GetFeatureGUID(featurecodeGUID)

			If Not GuidHelper.IsGuidValueEmpty(thisFeatureGUID) Then

				' Using the feature GUID, get the complete detail for the parent feature record
				Dim schSF As New Common.Schema.SwitchFeature
				Dim sfSearchItem As New Search.Item(schSF.Fn(Common.Schema.SwitchFeature.Fields.GUID), "=", thisFeatureGUID, DbType.Guid)
				Me.DoSelectWithoutDisplay(p_modelState, schSF.TableName, sfSearchItem, True)
			Else
				' One feature code with no feature aborts the whole export, not just that row.
				Throw New UniqueException("This feature code does not have a feature associated to it.  Please fix this database error in Feature Management.")
			End If

			' I know you can see my Basic roots here, with these explicit declarations per table,
			' but the GUID Parent relationship is different for each table... things like Switch GUID vs Section GUID,
			' which adds to the complexity of a more generalized function.... 

			'a) get the complete detail for one SFC record
			Dim sfSearchString As New Search.Item(schSFC.Fn(Common.Schema.SwitchFeatureCode.Fields.GUID), "=", featurecodeGUID, DbType.Guid)
			Me.DoSelectWithoutDisplay(p_modelState, schSFC.TableName, sfSearchString, True)

			' dependency
			Dim schDep As New Common.Schema.SwitchFeatureDependency
			Dim depSearchItem As New Search.Item(schDep.Fn(Common.Schema.SwitchFeatureDependency.Fields.CodeGuid), "=", featurecodeGUID, DbType.Guid)
			Me.DoSelectWithoutDisplay(p_modelState, schDep.TableName, depSearchItem, True)

			' SW load	
			Dim schSwitchFeatureSoftwareAssociation As New SwitchFeatureSoftwareAssociation
			' The software association is matched on its SectionGUID against the feature code
			' GUID.
			Me.DoSelectWithoutDisplay(p_modelState, schSwitchFeatureSoftwareAssociation.TableName, _
				New Search.Item(schSwitchFeatureSoftwareAssociation.Fn(SwitchFeatureSoftwareAssociation.Fields.Code_GUID), "=", featurecodeGUID, DbType.Guid), True)

			' Get the switchload, if any, linked to the software association
			Dim dt As DataTable = dsThisFeature.Tables(schSwitchFeatureSoftwareAssociation.TableName)
			If ADOMod.IsDataTableWithRows(dt) = True Then
				' Only the first association row is followed to a software load.
				Dim dr3 As DataRow = dt.Rows(0)
				Dim switchSoftwareLoadGUID As Guid = GuidHelper.ObjectToGuid(dr3(schSwitchFeatureSoftwareAssociation.Fn(SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID)))

				Dim schsoftwareload As New Common.Schema.SwitchSoftwareLoad()
				Dim sfSearchString_SWL As New Search.Item(schsoftwareload.Fn(Common.Schema.SwitchSoftwareLoad.Fields.GUID), "=", switchSoftwareLoadGUID, DbType.Guid)
				Me.DoSelectWithoutDisplay(p_modelState, schsoftwareload.TableName, sfSearchString_SWL, True)
			End If

			' feature code - custom field							
			Dim schSwitchFeatureCustomField As New Common.Schema.SwitchFeatureCodeCustomField
			Dim cfSearchString As New Search.Item(schSwitchFeatureCustomField.Fn(Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID), "=", featurecodeGUID, DbType.Guid)

			Me.DoSelectWithoutDisplay(p_modelState, schSwitchFeatureCustomField.TableName, cfSearchString, True)
			' get the lists

			Dim schSwitchFeatureCustomFieldlist As New SwitchFeatureCodeCustomFieldList
			' Reads the custom field table that the select above put into this feature's dataset.
			Me.DoFeatureExport_GetCustomFieldLists(schSwitchFeatureCustomField, schSwitchFeatureCustomFieldlist, p_modelState, featurecodeGUID)

			' merge the resulting dataset (of each feature) into the large collector dataset

			dsTemp.Merge(dsThisFeature)

		Next dr

		' do the stuff section records
		Dim schSFCodeSect As New Common.Schema.SwitchFeatureSection
		' Sections are loaded once, unfiltered, after the loop; DataSet.Tables.Add throws if the
		' collector already holds a table of this name.
		Dim dtSection As DataTable = Me.DoSelectWithoutDisplay(schSFCodeSect.TableName, True)
		dsTemp.Tables.Add(dtSection)

		' Replaces the per-feature dataset with the collector as the result.
		p_modelState.HashTable("DataSet") = dsTemp
	End Sub

	Private Sub DoFeatureExport_GetCustomFieldLists(ByVal p_schSwitchFeatureCustomField As Common.Schema.SwitchFeatureCodeCustomField, ByVal p_schSwitchFeatureCustomFieldlist As SwitchFeatureCodeCustomFieldList, ByRef p_tempModelState As ModelState, ByVal p_MainGUID As Guid)
		Dim dtCF As DataTable = DirectCast(p_tempModelState.HashTable("DataSet"), DataSet).Tables(p_schSwitchFeatureCustomField.TableName)
		Dim listGUIDColumnName As String = p_schSwitchFeatureCustomFieldlist.Fn(SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID)
		Dim customcodefieldGUIDColumnName As String = p_schSwitchFeatureCustomField.Fn(Common.Schema.SwitchFeatureCodeCustomField.Fields.GUID)
		Dim customcodefieldGUIDColumnOrdinal As Integer = dtCF.Columns(customcodefieldGUIDColumnName).Ordinal
		'get the field    
		Dim ds As DataSet = CType(p_tempModelState.HashTable("DataSet"), DataSet)
		' This table is added to the per-feature dataset and then filled by each call below, so
		' the lists of every custom field share one table.
		Dim dtCustomCodeFieldList As DataTable = DoSelectWithoutDisplay(p_schSwitchFeatureCustomFieldlist.TableName, New Search.Item(listGUIDColumnName, "=", Guid.Empty, DbType.Guid), True)
		ds.Tables.Add(dtCustomCodeFieldList)

		For Each drcf As DataRow In dtCF.Rows
			Dim cfGUID As Guid = GuidHelper.ObjectToGuid(drcf(customcodefieldGUIDColumnOrdinal))
			Me.GetCustomCodeFieldList(p_schSwitchFeatureCustomFieldlist, cfGUID, dtCustomCodeFieldList)
		Next drcf
	End Sub

	'This function is used to find the guid of the feature that a feature code belongs to

	Private Function DoFeatureExport_GetFeatureGUID(ByVal p_SFCGUID As Guid) As Guid
		Dim schSFC As New Common.Schema.SwitchFeatureCode
		' An empty GUID here stops the export at the check in DoFeatureExport.
		Return GuidHelper.ObjectToGuid(MyBase.ExecuteScalarByRecord(schSFC.TableName, schSFC.Fn(Common.Schema.SwitchFeatureCode.Fields.Feature_GUID), p_SFCGUID, "GUID"))
	End Function

	Private Sub GetCustomCodeFieldList(ByVal p_schSwitchFeatureCustomFieldlist As SwitchFeatureCodeCustomFieldList, ByVal CustomCodeFieldGUID As Guid, ByVal dtCustomCodeFieldList As DataTable)

		' DatasetHelper will generally only return list items that meet it's security guidelines. In this
		' case, we want to get all the list items regardless of cooperative or not cooperative.
		Dim ds As New DAOHelper

		Dim cn As DbConnection = ds.DB.CreateConnection
		Dim cb As New DAOHelper.DAOCommandBuilder(ds)

		Dim da As DbDataAdapter = ds.GetAdapterWithCommandBuilder
		cb.AddRawSQLText("SELECT * ")
		cb.AddRawSQLText(" FROM " & p_schSwitchFeatureCustomFieldlist.TableName)
		cb.AddRawSQLText(" WHERE ")
		cb.AddSQLExpression(p_schSwitchFeatureCustomFieldlist.Fn(SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID), "=", CustomCodeFieldGUID, DbType.Guid)

		da.SelectCommand = cb.BuildDbCommand()
		da.SelectCommand.Connection = cn
		' Fill opens and closes the connection itself when it is closed, and it appends rows to
		' the table that is passed in.
		da.Fill(dtCustomCodeFieldList)

	End Sub

End Class
