Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO

''' <summary>
''' Loads the last billing period of each fiscal year: the BillingPeriod rows read as
''' end date and fiscal year, grouped by FiscalYearGUID, keeping the latest Billing_End_Date of each.
''' BillingPeriod's insert-begin stores the list under "DTOList", where the create-billing-period
''' view model looks up the last period end of the chosen fiscal year.
''' </summary>
Public Class ListLastBillingPeriodByFiscalYearGUID
    Implements IDisposable

    Private m_command As StandardLoadByCriteria(Of Table.BillingPeriod.DTOEndDateByFY)

    Public Sub New()
        m_command = New StandardLoadByCriteria(Of Table.BillingPeriod.DTOEndDateByFY)(ArgsBaseQueryInfo.NewWithLists)
    End Sub

    Public Function LoadData() As List(Of Table.BillingPeriod.DTOEndDateByFY)
        Return m_command.LoadAll().
            GroupBy(Function(p) p.FiscalYearGUID).
            Select(Function(g) g.OrderByDescending(Function(p) p.BillingEndDate).First()).
            ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_command IsNot Nothing Then
            m_command.Dispose()
            m_command = Nothing
        End If
    End Sub
End Class
