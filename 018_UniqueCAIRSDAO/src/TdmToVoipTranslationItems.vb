' Handles the items of a TDM-to-VoIP translation table. Each item belongs to its main record
' through TDMToVoipTranslationMainGuid, set as the parent GUID field, and items sort by
' OriginalValue. Two custom action keys are accepted: one lists items with the item list display,
' and the other replaces all items of one main record with the rows of a posted DataSet. Any other
' key throws.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports Unique.CoreBase
Imports Unique.Lib.Model.Display
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Lib.Model
Imports Unique.DTO.Table

Public Class TdmToVoipTranslationItems : Inherits DAOBase

#Region " Constructor(s) "

	Public Sub New()
		MyBase.New(Settings)
	End Sub

#End Region

#Region " Settings "

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.TdmToVoipTranslationItems, "TdmToVoipTranslationItems")
		' Names the column that holds the owning main record's GUID.
		helper.ParentGuidFieldName = Common.Schema.TDMToVoipTranslationItems.Fields.TDMToVoipTranslationMainGuid.ToString
		helper.Displays.InsertUpdate = "TdmToVoipTranslationItems.InsertUpdate"
		helper.Displays.List = "TdmToVoipTranslationItems.List"

		helper.PrimarySortField = Common.Schema.TDMToVoipTranslationItems.Fields.OriginalValue.ToString
		helper.SourceSchema = New Common.Schema.TDMToVoipTranslationItems
		Return helper
	End Function


#End Region

#Region " Protected Overrides "

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "TdmToVoipTranslationItems.LIST.GetTranslationItemsByGuid"
				' Passes the item list display key and the OriginalValue sort field, with Nothing
				' as the last argument.
				MyBase.DoList(p_modelState, "TdmToVoipTranslationItems.List", Common.Schema.TDMToVoipTranslationItems.Fields.OriginalValue.ToString, Nothing)

			Case "TdmToVoipTranslationItems.UPDATE.UpdateTranslationTables"
				UpdateTranslationTable(p_modelState)

			Case Else
				Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
		End Select
	End Sub

	''' <summary>
	''' Replaces everything: all existing items of the main record are deleted, then one item is
	''' inserted for each row of the first posted table. For example, 3 stored items and a 2-row
	''' table leave exactly 2 items, both with new GUIDs. A DataSet with no tables makes Tables(0)
	''' throw, and by then the delete has already run.
	''' </summary>
	Private Sub UpdateTranslationTable(ByVal ms As Utilities.ModelState)
		Dim masterGuid As Guid = GuidHelper.ObjectToGuid(ms.HashTable("GUID"))
		Dim dsTranslations As DataSet = DirectCast(ms.HashTable("DataSet"), DataSet)

		DeleteExistingTranslationItemsBasedOnGuid(masterGuid)

		AddNewTranslationItems(dsTranslations.Tables(0), masterGuid)
	End Sub

	Private Sub AddNewTranslationItems(ByVal dt As DataTable, ByVal transMainGuid As Guid)
		' Only the OriginalValue and TranslatedValue columns are read. A DBNull cell becomes an
		' empty string through ToString, and a table without one of these columns throws.
		For Each row As DataRow In dt.Rows
			Dim obj As New [Lib].Model.Display.TDMToVoipTranslationItem
			' Each saved item gets a fresh GUID, so item GUIDs never carry over through a replace.
			obj.GUID = Guid.NewGuid
			obj.TDMToVoipTranslationMainGuid = transMainGuid
			obj.OriginalValue = row(Common.Schema.TDMToVoipTranslationItems.Fields.OriginalValue.ToString).ToString
			obj.TranslatedValue = row(Common.Schema.TDMToVoipTranslationItems.Fields.TranslatedValue.ToString).ToString
			obj.Save()
		Next
	End Sub

	Private Sub DeleteExistingTranslationItemsBasedOnGuid(ByVal transMainGuid As Guid)
		'use DAODatacommand's version of this method to do the delete by guid
		Using delCommand As New Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.TDMToVoipTranslationItems.DTOBasic)
			delCommand.SearchGuidFieldName = "TDMToVoipTranslationMainGuid"
			delCommand.Delete(transMainGuid)
		End Using
	End Sub

	Private Sub GetTransItemsByGuid(ByVal p_modelState As Utilities.ModelState)
		Dim schema As New Unique.CAIRS.Common.Schema.TDMToVoipTranslationItems
		Dim ds As New DataSet
		Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim daoCommand As DAOHelper.DAOCommandBuilder
		Dim DbCommand As System.Data.Common.DbCommand
		Dim transMainGuid As Guid


		transMainGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(Unique.Lib.Model.Constant.TDMToVoipTranslationMain.Field.GUID))

		daoCommand = New DAOHelper.DAOCommandBuilder(daoHelper)
		daoCommand.AddRawSQLText(String.Format("SELECT * FROM {0} WHERE ", schema.TableName))
		daoCommand.AddSQLExpression(Common.Schema.TDMToVoipTranslationItems.Fields.TDMToVoipTranslationMainGuid.ToString, "=", transMainGuid, DbType.Guid)

		DbCommand = daoCommand.BuildDbCommand(True)
		ds = daoHelper.DB.ExecuteDataSet(DbCommand)
		ds.Tables(0).TableName = schema.TableName

		p_modelState.HashTable("DataSet") = ds
	End Sub
#End Region

End Class
