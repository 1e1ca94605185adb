' Provides data access for hunt group records stored in the SwitchHuntGroupHiPath table. Settings
' prepares the base helper before the base constructor runs, taking the parent GUID field name
' from the action class's display list. SwitchHuntGroupsBySwitch builds a name-to-GUID lookup on
' top of DoListBySwitchGUID. GetGroupName fetches a single name directly by GUID.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports System.Data.Common

Public Class SwitchHuntGroup
	Inherits Unique.CAIRS.DAO.DAOBase

	Private Shared m_actionClass As Common.Actions.SwitchHuntGroup

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SwitchHuntGroup

		Dim daoSettings As New DAOBase.DAOBaseHelper(m_actionClass, "Switch Hunt Group")
		daoSettings.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName

		daoSettings.SourceSchema = New SwitchHuntGroupHiPath
		daoSettings.Displays.InsertUpdate = "SwitchHuntGroup.InsertUpdate"
		daoSettings.Displays.ListClass = m_actionClass.DisplayList

		Return daoSettings
	End Function

	''' <summary>
	''' Keys are hunt group names, so if two groups on one switch share a name, Hashtable.Add
	''' throws.
	''' </summary>
	Public Function SwitchHuntGroupsBySwitch(ByVal switchGuid As Guid, ByVal p_userPrivs As Common.Privileges) As Hashtable
		Dim hashSHGbySwitch = New Hashtable
		Dim sHuntGroups As DataTable = DoListBySwitchGUID(switchGuid)
		Dim iRow As Integer = 0
		' rCount is the last row index. With no rows it is -1, so the loop never runs and an empty
		' hashtable is returned.
		Dim rCount As Integer = sHuntGroups.Rows.Count - 1
		While iRow <= rCount
			hashSHGbySwitch.Add(sHuntGroups.Rows(iRow)(SwitchHuntGroupHiPath.Fields.Hunt_Group_Name.ToString), _
			sHuntGroups.Rows(iRow)("GUID"))
			iRow += 1
		End While
		Return hashSHGbySwitch
	End Function
	Public Function DoListBySwitchGUID(ByVal switchGUID As Guid) As DataTable
		Dim d As New Unique.CAIRS.DAO.DAOHelper
		Dim t As New DAOHelper.DAOCommandBuilder(d)
		t.AddRawSQLText("SELECT * FROM SwitchHuntGroupHiPath WHERE ")
		t.AddSQLExpression(SwitchHuntGroupHiPath.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid)
		Dim returnValue As New DataTable
		Dim sqlCommand As DbCommand = t.BuildDbCommand
		' Load fills the new table from the reader, taking its columns from the result set, which
		' is every column of the table.
		returnValue.Load(d.DB.ExecuteReader(sqlCommand))
		Return returnValue
	End Function

	Public Shared Function GetGroupName(ByVal switchHuntGroupGUID As Guid) As String
		Dim d As New DAOHelper
		Dim t As New DAOHelper.DAOCommandBuilder(d)
		t.AddRawSQLText("SELECT " & SwitchHuntGroupHiPath.Fields.Hunt_Group_Name.ToString & " FROM SwitchHuntGroupHiPath WHERE ")
		t.AddSQLExpression(SwitchHuntGroupHiPath.Fields.GUID.ToString, "=", switchHuntGroupGUID, DbType.Guid)
		Dim returnValue As Object
		Using dbCmd As DbCommand = t.BuildDbCommand
			returnValue = d.DB.ExecuteScalar(dbCmd)
		End Using
		' When no row matches, ExecuteScalar yields Nothing and the method returns an empty
		' string.
		If Not returnValue Is Nothing Then
			Return returnValue
		Else
			Return ""
		End If

	End Function

End Class
