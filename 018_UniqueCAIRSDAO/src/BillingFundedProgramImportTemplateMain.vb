''' <summary>
''' Data access for funded program import templates, adding one custom action that lists the last
''' import errors.
''' </summary>
Public Class BillingFundedProgramImportTemplateMain
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.BillingFundedProgramImportTemplateMain

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' No parent GUID field is set here, unlike the related import-template classes.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingFundedProgramImportTemplateMain
		Dim results As New DAOBaseHelper(m_actionClass, "Funded Program Import Template")
		results.SourceSchema = New Common.Schema.BillingFundedProgramImportTemplateMain
		results.Displays.InsertUpdate = "BillingFundedProgramImportTemplateMain.InsertUpdate"
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

#Region "Methods"

	''' <summary>
	''' The last-errors key lists through the import-error display key; any other key falls back to
	''' the base handling.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case m_actionClass.ListLastErrorsKey : DoList(p_modelState, New Common.Display.Keys.FundedProgramImportError.DisplayList, True)
			Case Else : MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#End Region

End Class
