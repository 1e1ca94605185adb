' Data access for the members of a speed dial group. Insert, update and delete first take the
' transaction and connection that the caller placed in the model state under "DBTransaction" and
' "DBConnection". Only then do they run the base operation, so that operation sees them. Selecting
' returns the members of the group named by the model state's "GUID" entry.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.DAO
Imports Unique.Utilities.Connections
Imports Unique.Utilities.Search
Imports Unique.CoreBase.DataObjectBase
Imports Unique.Utilities.Schema
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.DirectoryServices
Imports Unique.Utilities.ModelStateData

Public Class SwitchSpeedDialGroupMember
	Inherits DAOBase

#Region " Members "
	Private Shared m_actionClass As Common.Actions.SwitchSpeedDialGroupMember

#End Region

#Region " Construction "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Chains to the parameterless constructor first so the settings are in place, then stores the
	''' given privileges in the base class field.
	''' </summary>
	Public Sub New(ByVal privileges As Privileges)
		Me.New()
		m_UserPrivs = privileges
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		Dim p As DAOBaseHelper

		m_actionClass = New Common.Actions.SwitchSpeedDialGroupMember
		p = New DAOBaseHelper(m_actionClass, "Switch Speed Dial Group Member")
		p.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		p.SourceSchema = New Common.Schema.SwitchSpeedDialGroupMember
		p.Displays.InsertUpdate = "SwitchSpeedDialGroupMember.InsertUpdate"
		p.Displays.ListClass = m_actionClass.DisplayList
		Return p
	End Function

#End Region

#Region " Overrides - DoAction "

	Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
		' A missing key gives Nothing from the Hashtable, and the cast passes it through
		' unchanged.
		Transaction = CType(p_ModelState.HashTable("DBTransaction"), DbTransaction)
		Connection = CType(p_ModelState.HashTable("DBConnection"), DbConnection)
		MyBase.DoDelete(p_ModelState)
	End Sub

	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
		Transaction = CType(p_modelState.HashTable("DBTransaction"), DbTransaction)
		Connection = CType(p_modelState.HashTable("DBConnection"), DbConnection)
		MyBase.DoInsert(p_modelState)
	End Sub

	Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
		Dim search As Group = New Group
		search.AddItemToSearch(New Item(Common.Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid))
		Dim ds As DataSet = DoList_WithSearch(p_modelState, search)
		' Hashtable.Add throws if "DataSet" is already in the model state, so a select can run
		' only once per model state.
		p_modelState.HashTable.Add("DataSet", ds)
	End Sub

	Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
		Transaction = CType(p_modelState.HashTable("DBTransaction"), DbTransaction)
		Connection = CType(p_modelState.HashTable("DBConnection"), DbConnection)
		' Updates go through DoUpdate_UpdateData with True rather than through the base DoUpdate,
		' still after the transaction and connection have been set.
		MyBase.DoUpdate_UpdateData(p_modelState, True)
	End Sub

#End Region

End Class
