''' <summary>
''' Data access for funded programs, routing three literal action keys: an import handed to
''' ImportManager, a list of remaining call balance totals, and a list by account. Any other key
''' goes to the base class.
''' </summary>
Public Class FundedProgram
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.FundedProgram

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.FundedProgram
		Dim results As New DAOBaseHelper(m_actionClass, "Funded Program")
		results.SourceSchema = New Common.Schema.BillingFundedProgram
		results.Displays.InsertUpdate = "BillingFundedProgram.InsertUpdate"
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

	''' <summary>
	''' The keys are matched as literal strings, so the model state's ActionKey must match them
	''' exactly; a mismatch falls through to the base handler.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "FundedProgram.INSERT.ImportFundedProgramData" : ImportFundedProgram(p_modelState)
			Case "FundedProgram.LIST.CallRemainingBalance" : ListCallRemainingBalance(p_modelState)
			Case "FundedProgram.LIST.ByAccount" : ListByAccount(p_modelState)
			Case Else : MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	Private Sub ListByAccount(p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.BillingFundedProgram.DisplayListByAccount, True)
	End Sub

	''' <summary>
	''' ImportManager receives the full model state and performs the import in DoImport.
	''' </summary>
	Private Sub ImportFundedProgram(ByVal p_modelState As Utilities.ModelState)
		Dim manager As New Common.Helpers.DAOCore.Billing.FundedProgram.ImportManager(p_modelState)

		manager.DoImport()
	End Sub

	Private Sub ListCallRemainingBalance(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.FundedProgramCallTotal.DisplayList, True)
	End Sub
End Class
