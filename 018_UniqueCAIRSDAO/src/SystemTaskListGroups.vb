' Configures the base data access class for task list groups with the group schema and both
' display names. Task_Group_Name is the primary sort, so lists come back ordered by group name. No
' overrides or custom actions are added.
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
Imports System.Security.Cryptography


Public Class SystemTaskListGroups
	Inherits DAOBase

#Region " Construction "

	Public Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		Dim p As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.SystemTaskListGroups, "SystemTaskListGroups")
           p.PrimarySortField = Common.Schema.SystemTaskListGroups.Fields.Task_Group_Name.ToString
           p.SourceSchema = New Common.Schema.SystemTaskListGroups
		p.Displays.InsertUpdate = "SystemTaskListGroups.InsertUpdate"
		p.Displays.List = "SystemTaskListGroups.List"
		Return p
	End Function

#End Region


End Class
