Imports System.Diagnostics
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.DynamicBilling
  ''' <summary>
  ''' Convenience class to package billing period data.
  ''' </summary>
  Public Class BillingPeriodData

#Region " Data Properties & Fields "

    Public Property Timer As Stopwatch
    Public Property DTO As DTO.Table.BillingPeriod.DTOBasic
    ''' <summary>
    ''' Start date of the Fiscal year in which the billing period record exists.
    ''' </summary>
    Public Property FYStartDate As Date
    ''' <summary>
    ''' End date of the Fiscal year in which the billing period record exists.
    ''' </summary>
    Public Property FYEndDate As Date
    Public Property Settings As BillingSettings

    ''' <summary>
    ''' Start date to use for processing is based on whether we want to grab calls from the prior fiscal year
    ''' or only from the current fiscal year.
    ''' </summary>
    Public ReadOnly Property ResolvedStartDate As Date
      Get
        ' Settings is not set by the constructor and must be assigned before this is read. For
        ' example, an FYStartDate of 1 Jul 2023 becomes 1 Jul 2022 when
        ' UpdateCallsFromPriorFiscalYear is on.
        If Settings.UpdateCallsFromPriorFiscalYear Then
          Return DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, FYStartDate)
        End If
        Return FYStartDate
      End Get
    End Property

    Public ReadOnly Property ResolvedEndDate As Date
      Get
        ' Uses the earlier of the fiscal year end and the period's BillingEndDate, passed to
        ' GetEndOfDayDate. For example, a FY end of 30 Jun and a period end of 31 Mar give 31 Mar.
        Return DateTimeManip.GetEndOfDayDate(DateTimeManip.MinDate(FYEndDate, DTO.BillingEndDate))
      End Get
    End Property

#End Region

#Region " Standard Code "

    Public Sub New(p_billPeriod As DTO.Table.BillingPeriod.DTOBasic)
      DTO = p_billPeriod
      Timer = New Stopwatch
    End Sub

#End Region
  End Class
End Namespace
