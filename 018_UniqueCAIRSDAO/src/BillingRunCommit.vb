' Replaces the default update of a billing period run with the commit funding step. CommitFunding
' loads the run by the "GUID" entry in the model state and loads the global billing settings. It
' builds the period's billing data from the run and those settings, then passes that data to
' CommitBillingPeriodManager.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Public Class BillingRunCommit
	Inherits DAOBase
	Private Shared m_actionClass As Common.Actions.BillingRunCommit
	Public Sub New()
		MyBase.New(Settings())

	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingRunCommit()
		Dim helper As New DAOBaseHelper(m_actionClass, "Billing Run - Commit Funding")
		Return helper
	End Function

	Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
		CommitFunding(p_modelState)
	End Sub

	Private Sub CommitFunding(ByVal p_modelState As Utilities.ModelState)
		Dim runGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim DAOMan As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
		Dim run As DTO.Table.BillingPeriodRun.DTOBasic = DAOMan.ExecutionManager.ForceLoadByGUID(Of DTO.Table.BillingPeriodRun.DTOBasic)(runGuid)
		' Settings are loaded before the period data because LoadBillingPeriodData.Load needs
		' them.
		Dim billingSettings As Framework.Billing.Dynamic.Model.BillingSettingsModel = Framework.Billing.Dynamic.Execution.LoadBillingSettings.Load()
		Dim billingData As Framework.Billing.Dynamic.Model.BillingData = Framework.Billing.Dynamic.Execution.LoadBillingPeriodData.Load(run, billingSettings)

		' The Using block disposes the commit manager even when DoProcess throws.
		Using commitManager As New Framework.Billing.Dynamic.Execution.CompleteBillingPeriod.CommitBillingPeriodManager
			commitManager.DoProcess(billingData)
		End Using
	End Sub

End Class
