' Marks billing runs as released for finalizing, either one run through DoUpdate or every run of a
' billing period through a custom action key. Both paths set only ReleaseDate, never FinalizeDate.
' Both paths refuse a run whose exchange-rate effective date is set but not yet applied. The
' period path also requires every run to be committed and throws when no run was updated.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Public Class BillingRunFinalize
	Inherits DAOBase
	Private Shared m_actionClass As Common.Actions.BillingRunFinalize
	Public Sub New()
		MyBase.New(Settings())

	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingRunFinalize()
		Dim helper As New DAOBaseHelper(m_actionClass, "Billing Run - Finalize")
		Return helper
	End Function

	Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
		FinalizeRun(p_modelState)
	End Sub

	''' <summary>
	''' The period-wide action key gets its own handler, and any other key goes to the base class.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "BillingRunFinalize.UPDATE.FinalizeBillingRunList"
				UpdateBillingRunList(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' Here "GUID" holds the billing period's GUID, and the runs are selected by their
	''' BillingPeriodGUID column. Each run is saved as soon as it passes its checks, so when a later
	''' run in the list throws, the runs before it have already been released.
	''' </summary>
	Private Sub UpdateBillingRunList(ByVal p_modelState As Utilities.ModelState)
		Dim billingPeriodGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		Dim updateFlag As Boolean = False

		Dim DAOMan As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
		Dim dtoList As List(Of DTO.Table.BillingPeriodRun.DTOBasic) = DAOMan.ExecutionManager.SelectByRelatedGUID(Of DTO.Table.BillingPeriodRun.DTOBasic)(billingPeriodGuid, "BillingPeriodGUID")


		If dtoList.Count = 0 Then
			Throw New ApplicationException("Could not find any bills to finalize.")
		Else
			For Each billingRun As DTO.Table.BillingPeriodRun.DTOBasic In dtoList
				If Not billingRun.CommitDate.HasValue Then
					Throw New ApplicationException("This billing period has a billing run which has not been committed yet, cannot finalize bill.")
				ElseIf billingRun.EffectiveDateForExchangeRate.HasValue AndAlso Not billingRun.ExchangeRateAppliedDate.HasValue Then
					Throw New ApplicationException("This billing period has a billing run which cannot be finalized until exchange rate is applied.")
				ElseIf Not billingRun.FinalizeDate.HasValue AndAlso Not billingRun.ReleaseDate.HasValue Then
					updateFlag = True
					billingRun.ReleaseDate = Date.Now
					DAOMan.ExecutionManager.Update(Of DTO.Table.BillingPeriodRun.DTOBasic)(billingRun)
				End If
			Next
			If Not updateFlag Then
				Throw New ApplicationException("All billing run within this billing period have already been finalized or are in the process of being finalized.")
			End If
		End If
	End Sub

	''' <summary>
	''' Checks run in order: an already finalized run throws, then a pending exchange rate throws,
	''' then an already released run returns quietly. Repeating the action on a released run
	''' therefore changes nothing.
	''' </summary>
	Private Sub FinalizeRun(p_modelState As Utilities.ModelState)

		Dim runGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		Dim DAOMan As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
		Dim billingRun As DTO.Table.BillingPeriodRun.DTOBasic = DAOMan.ExecutionManager.ForceLoadByGUID(Of DTO.Table.BillingPeriodRun.DTOBasic)(runGuid)
		If billingRun.FinalizeDate.HasValue Then
			Throw New UniqueException("This billing run has already been finalized.")
		ElseIf billingRun.EffectiveDateForExchangeRate.HasValue AndAlso Not billingRun.ExchangeRateAppliedDate.HasValue Then
			Throw New UniqueException("This bill cannot be finalized until exchange rate is applied.")
		ElseIf billingRun.ReleaseDate.HasValue Then
			Return 'Already released
		End If

		billingRun.ReleaseDate = Date.Now
		DAOMan.ExecutionManager.Update(Of DTO.Table.BillingPeriodRun.DTOBasic)(billingRun)
	End Sub

End Class
