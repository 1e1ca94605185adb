Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Search

''' <summary>
''' ExpansionModules Data Access Object
''' </summary>
Public Class ExpansionModule
	Inherits DAOBase

	Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim baseSettings As New DAOBase.DAOBaseHelper(New Common.Actions.ExpansionModule, "ExpansionModule")
		baseSettings.SourceSchema = New Common.Schema.ExpansionModule
		baseSettings.Displays.InsertUpdate = "ExpansionModule.InsertUpdate"
		' List requests render through the insert/update display.
		baseSettings.Displays.List = "ExpansionModule.InsertUpdate"
		Return baseSettings
	End Function

	Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Utilities.ModelState, ByVal allowAnyChange As Boolean)
		' Always passes True for allowAnyChange, whatever the caller supplied.
		MyBase.DoUpdate_UpdateData(p_modelState, True)
	End Sub

	''' <summary>
	''' Manages any custom action keys that this DAO does not handle.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "ExpansionModule.LIST.ExportData" : Do_ExportData(p_modelState)
			Case Else : MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' This method is used to return all the records for the given Switch Type
	''' </summary>
	Private Sub Do_ExportData(ByVal p_modelState As Utilities.ModelState)
		' SwitchType is taken from the hashtable as-is and bound as Int32.
		Dim switchType As Object = p_modelState.HashTable.Item("SwitchType")

		Dim newGrp As New Unique.Utilities.Search.Group(SearchOperator.AND)

		newGrp.AddItemToSearch(New Item(CType(Common.Schema.ExpansionModule.Fields.Switch_Type, Common.Schema.ExpansionModule.Fields).ToString, "=", switchType, Data.DbType.Int32, "", SimpleSqlFunctionType.None))

		Dim ds As DataSet = MyBase.DoList_WithSearch(p_modelState, newGrp)

		' Hashtable.Add throws if a "DataSet" key is already present.
		p_modelState.HashTable.Add("DataSet", ds)

	End Sub

End Class
