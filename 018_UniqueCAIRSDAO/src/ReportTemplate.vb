' Data access for report templates, configured entirely through Settings, with no behavior
' overridden: the ReportTemplate schema, its insert/update display and its action class.
#Region " Imports "

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces

Imports core = Unique.CoreBase
Imports utl = Unique.Utilities

#End Region

''' <summary>
''' The DAO for report templates
''' </summary>
Public Class ReportTemplate
	Inherits DAOBase

#Region " Class "


	''' <summary>
	''' Provides settings for report templates
	''' </summary>
	Private Shared Shadows Function Settings() As DAOBase.DAOBaseHelper

		' Kept in the shared field because Settings runs inside the MyBase.New call; the list
		' display reuses the action class's insert/update display.
		m_actionClass = New Common.Actions.ReportTemplate

		Dim returnValue As New DAOBaseHelper(m_actionClass, "Report Template")

		returnValue.SourceSchema = New Common.Schema.ReportTemplate
		returnValue.Displays.InsertUpdate = "ReportTemplate.InsertUpdate"
		returnValue.Displays.ListClass = m_actionClass.DisplayInsertUpdate

		Return returnValue
	End Function

#End Region

#Region " Constructor "

	Sub New()
		MyBase.New(Settings())

	End Sub

#End Region


#Region " Shared "
	Private Shared m_actionClass As Common.Actions.ReportTemplate
#End Region


End Class
