' Replaces the default update of a billing period run with a rate adjustment. The run gets a new
' effective date for its exchange rate, and its applied date is cleared. BillingRunFinalize
' refuses a run that has an effective date but no applied date, so the rate has to be applied
' again after this change.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Public Class BillingRunAdjustRate
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.BillingRunAdjustRate
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BillingRunAdjustRate()
        Dim helper As New DAOBaseHelper(m_actionClass, "Billing Run - Adjust Rate")

        Return helper
    End Function


    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        AdjustRate(p_modelState)
    End Sub

    ''' <summary>
    ''' The run is found by the "GUID" entry in the model state and reloaded from the database. The
    ''' date is read from the entry named after the Effective_Date_For_Exchange_Rate field, with
    ''' Date.Now passed to TryDate as the fallback.
    ''' </summary>
    Private Sub AdjustRate(ByVal p_modelState As Utilities.ModelState)
        Dim runGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim DAOMan As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim billingRun As DTO.Table.BillingPeriodRun.DTOBasic = DAOMan.ExecutionManager.ForceLoadByGUID(Of DTO.Table.BillingPeriodRun.DTOBasic)(runGuid)
        billingRun.EffectiveDateForExchangeRate = Utilities.ConvHelper.TryDate(p_modelState.HashTable(BillingPeriodRun.Fields.Effective_Date_For_Exchange_Rate.ToString), Date.Now)
        'reset exchange rate in case they do it again
        billingRun.ExchangeRateAppliedDate = Nothing
        DAOMan.ExecutionManager.Update(Of DTO.Table.BillingPeriodRun.DTOBasic)(billingRun)
    End Sub

End Class
