Namespace CustomReport.Base
	Public Class Action
		''' <summary>
		''' We are defining this class as a Singlton, so only one instances of it is defined at runtime and we use the shared method to access it.
		''' </summary>
		''' <remarks>
		''' Please use the shared method (Manager) to access an instance of this class
		''' </remarks>
		Private Sub New()
			m_actions = New Common.Actions.CustomReportTemplate
		End Sub

		Private Shared m_action As Action

		Public Shared ReadOnly Property Manager() As Action
			Get
				' The instance is created on first access and reused afterwards, so every template
				' shares one set of template actions.
				If m_action Is Nothing Then
					m_action = New Action
				End If

				Return m_action
			End Get
		End Property

		Private m_actions As Common.Actions.CustomReportTemplate
		Public ReadOnly Property TemplateActions() As Common.Actions.CustomReportTemplate
			Get
				Return m_actions
			End Get
		End Property

		''' <summary>
		''' Each call wraps the shared template actions in a new security group.
		''' </summary>
		Public Function TemplateRelatedActions() As Utilities.Menu.IActionSecurityGroup
			Dim l_actions As New Common.Actions.ActionSecurityGroup(TemplateActions)

			Return l_actions
		End Function
	End Class
End Namespace
