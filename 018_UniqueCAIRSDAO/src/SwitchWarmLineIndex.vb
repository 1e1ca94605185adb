' Configures the base data access class for warm line index records. A new action class is stored
' in a shared field, and its list display supplies the list, alongside the record schema and the
' insert/update display name. No sort fields and no parent GUID field are set.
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

Public Class SwitchWarmLineIndex
	Inherits DAOBase

#Region "    Members    "
	Private Shared m_actionClass As Common.Actions.SwitchWarmLineIndex
#End Region

#Region "    Construction    "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		Dim p As DAOBaseHelper
		m_actionClass = New Common.Actions.SwitchWarmLineIndex
		p = New DAOBaseHelper(m_actionClass, "UserDescription")
		p.SourceSchema = New Common.Schema.SwitchWarmLineIndex
		p.Displays.InsertUpdate = "SwitchWarmLineIndex.InsertUpdate"
		p.Displays.ListClass = m_actionClass.DisplayList
		Return p
	End Function

#End Region


End Class
