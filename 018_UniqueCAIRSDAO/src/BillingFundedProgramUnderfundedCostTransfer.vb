''' <summary>
''' Data access for underfunded cost transfers of funded programs. ManageCustomActionKey routes each
''' custom action key to a private handler. Most handlers list through DoList with a display key
''' from a related view, one hands the whole model state to a transfer resolution manager, and one
''' selects a single resolution summary record. Keys that are not matched go to the base class.
''' </summary>
Public Class BillingFundedProgramUnderfundedCostTransfer
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.BillingFundedProgramUnderfundedCostTransfer

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' The source schema is the negative balance transfer schema, and no parent GUID field is set
	''' at construction.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingFundedProgramUnderfundedCostTransfer
		Dim results As New DAOBaseHelper(m_actionClass, "Billing Funded Program Underfunded Cost Transfer")
		results.SourceSchema = New Common.Schema.BillingFundedProgramNegativeBalanceTransfer
		results.Displays.InsertUpdate = "BillingFundedProgramUnderfundedCostTransfer.InsertUpdate"
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

#Region "Methods"

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case m_actionClass.ListFundedProgramUnderfundedTransfersByAccountKey : ListFundedProgramUnderfundedTransfersByAccount(p_modelState)
			Case m_actionClass.ListByAccountKey : ListByAccount(p_modelState)
			Case m_actionClass.PartiallyResolveTransfersWithAvailableFundingKey : PartiallyResolveTransfersWithAvailableFunding(p_modelState)
			Case m_actionClass.ListResolvedTransferSummaryKey : ListResolvedTransferSummary(p_modelState)
			Case m_actionClass.SelectResolvedTransferSummaryKey : SelectResolvedTransferSummary(p_modelState)
			Case m_actionClass.ListResolvedTransferDetailKey : ListResolvedTransferDetail(p_modelState)
			Case Else : MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' The manager is built from the model state and does the whole resolution; nothing else
	''' happens here.
	''' </summary>
	Private Sub PartiallyResolveTransfersWithAvailableFunding(ByVal p_modelState As Utilities.ModelState)
		Dim manager As New Common.Helpers.DAOCore.Billing.FundedProgram.FundedProgramTransferResolutionManager(p_modelState)

		manager.PartiallyResolveTransfersWithAvailableFunding()
	End Sub

	Private Sub ListByAccount(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.BillingFundedProgramUnderfundedCostTransfer.DisplayListByAccount, True)
	End Sub

	Private Sub ListFundedProgramUnderfundedTransfersByAccount(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.FundedProgramUnderfundedTransfersByAccount.DisplayList, True)
	End Sub

	''' <summary>
	''' Summary and detail lists of partial resolutions use separate display keys, and a single
	''' summary can be opened through SelectResolvedTransferSummary.
	''' </summary>
	Private Sub ListResolvedTransferSummary(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.BillingFundedProgramPartialTransferResolutionMain.DisplayList, True)
	End Sub

	''' <summary>
	''' Sets the parent GUID field from the partial-resolution insert/update display, then calls the
	''' base select with that display's name; the new value stays on m_settings for later actions
	''' handled by this instance.
	''' </summary>
	Private Sub SelectResolvedTransferSummary(ByVal p_modelState As Utilities.ModelState)
		m_settings.ParentGuidFieldName = New CAIRS.Common.Display.Keys.BillingFundedProgramPartialTransferResolutionMain.DisplayInsertUpdate().ParentGUIDFieldName

		MyBase.DoSelect(p_modelState, "BillingFundedProgramPartialTransferResolutionMain.InsertUpdate")
	End Sub

	Private Sub ListResolvedTransferDetail(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, New Common.Display.Keys.BillingFundedProgramPartialTransferResolutionDetail.DisplayList, True)
	End Sub

#End Region

End Class
