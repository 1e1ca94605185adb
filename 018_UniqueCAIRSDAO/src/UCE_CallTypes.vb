' Sets up data access for call type records and adds one custom action. Handled action keys are
' routed through ManageCustomActionKey. The key for the filtered dropdown runs its own query, and
' every other key goes to DAOBase. The query result is handed back to the caller through the model
' state's hash table, not as a return value.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities

Public Class UCE_CallTypes

	Inherits DAOBase

#Region " Constructors "

	Public Sub New()
		MyBase.New(GetSettings)
	End Sub

#End Region

#Region " Overrideable "

	Private Shared Function GetSettings() As DAOBaseHelper
		Dim impactSettings As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.UCE_CallTypes, "Call Types")

		Dim schema As Common.Schema.UCE_CallTypes = New Common.Schema.UCE_CallTypes
		impactSettings.SourceSchema = schema

		impactSettings.PrimarySortField = schema.Fields.Call_Type.ToString

		impactSettings.Displays.InsertUpdate = "UCE_CallTypes.InsertUpdate"
		impactSettings.Displays.List = "UCE_CallTypes.List"

		Return impactSettings
	End Function

	''' <summary>
	''' Matches the action key exactly, so any key not listed here falls through to the base class
	''' handling.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "UCE_CallTypes.LIST.FilterDropdown"
				FilterDropdownList(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#End Region

#Region " Overrideable "


	Private Sub FilterDropdownList(ByVal p_modelState As ModelState)
		Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim clause As DAOHelper.DAOCommandBuilder
		Dim l_dataSet As DataSet
		Dim filter As New Common.Schema.UCE_CallTypes
		clause = New DAOHelper.DAOCommandBuilder(helper)

		' The statement is assembled in pieces and selects every column of the schema's table.
		clause.AddRawSQLText("SELECT * FROM " & filter.TableName)
		clause.AddRawSQLText(" WHERE ")
		' This keeps only the rows whose _Customer_Visibility column equals False, using a typed
		' Boolean value.
		clause.AddSQLExpression(filter.Fields._Customer_Visibility.ToString(), "=", False, DbType.Boolean)
		l_dataSet = helper.DB.ExecuteDataSet(clause.BuildDbCommand(True))

		' Callers read the result under the "DataSet" key; an empty match still stores a DataSet.
		p_modelState.HashTable("DataSet") = l_dataSet

	End Sub

#End Region

#Region " Object Manipulation "

#End Region

End Class
