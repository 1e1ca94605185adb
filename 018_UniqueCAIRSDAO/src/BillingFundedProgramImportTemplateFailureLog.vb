''' <summary>
''' Data access for the funded program import failure log, wiring a shared action class, its list
''' display, parent GUID field and schema into DAOBaseHelper; it adds no behaviour beyond the base
''' class.
''' </summary>
Public Class BillingFundedProgramImportTemplateFailureLog
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.BillingFundedProgramImportTemplateFailureLog

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingFundedProgramImportTemplateFailureLog
		Dim results As New DAOBaseHelper(m_actionClass, "Funded Program Import Failure Log")
		results.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		results.SourceSchema = New Common.Schema.BillingFundedProgramImportTemplateFailureLog
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

End Class
