' Configures data access for hotline index records. The shared Settings function builds the base
' helper from the action class, schema, insert/update display name and list class before the base
' constructor runs.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class SwitchHotLineIndex
	Inherits DAOBase

	''' <summary>
	''' Overwritten with a new action instance each time an object is constructed.
	''' </summary>
	Private Shared m_actionClass As Common.Actions.SwitchHotLineIndex

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SwitchHotLineIndex

		Dim daoSettings As New DAOBase.DAOBaseHelper(m_actionClass, "DAO Switch Hotline Index")

		daoSettings.SourceSchema = New Common.Schema.SwitchHotLineIndex
		daoSettings.Displays.InsertUpdate = "SwitchHotLineIndex.InsertUpdate"
		daoSettings.Displays.ListClass = m_actionClass.DisplayList

		Return daoSettings
	End Function

End Class
