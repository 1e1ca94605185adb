''' <summary>
''' Saves a custom external integration for report integration groups: DoUpdate expects a
''' CustomExternalIntegration under "CustomDTOValue" in the model state and calls its Save, and
''' SystemMetadataMain.DoSelect puts one there when the parent category is ExternalIntegration.
''' </summary>
Public Class ReportIntegrationGroup : Inherits DAOBase

#Region " Settings "
	Shared m_actionClass As Common.Actions.ReportIntegrationGroup

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.ReportIntegrationGroup
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Report Integration Group")

		Return helper
	End Function

#End Region

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Save the CustomExternalIntegration DTO
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks></remarks>
	Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
		Dim dto As Meta.Report.CustomExternalIntegration = p_modelState.HashTable("CustomDTOValue")
		dto.Save()
	End Sub
End Class
