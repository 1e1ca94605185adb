''' <summary>
''' Data access for links between funded programs and billing accounts, set up from a shared action
''' class.
''' </summary>
Public Class BillingFundedProgramAccountAssoc
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.BillingFundedProgramAccountAssoc

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Runs as the argument to MyBase.New, so it assigns the shared m_actionClass before the base
	''' constructor and replaces it on every new instance; the parent GUID field and list display
	''' both come from the year-aware list.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingFundedProgramAccountAssoc
		Dim results As New DAOBaseHelper(m_actionClass, "Funded Program Related Billing Accounts")
		results.ParentGuidFieldName = m_actionClass.DisplayListWithYear.ParentGUIDFieldName
		results.SourceSchema = New Common.Schema.BillingFundedProgramAccountAssoc
		results.Displays.InsertUpdate = "BillingFundedProgramAccountAssoc.InsertUpdate"
		results.Displays.ListClass = m_actionClass.DisplayListWithYear

		Return results
	End Function

#End Region

#Region " Misc Methods "

	''' <summary>
	''' Selection goes through DoList with the insert/update display key rather than through the
	''' base select.
	''' </summary>
	Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
		DoList(p_modelState, New CAIRS.Common.Display.Keys.BillingFundedProgramAccountAssoc.DisplayInsertUpdate, True)
	End Sub

#End Region
End Class
