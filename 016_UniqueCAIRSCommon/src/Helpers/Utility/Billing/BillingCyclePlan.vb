Namespace Helpers.Utility.Billing
    ''' <summary>
    ''' The cycles of a billing cycle plan (rows of the BillingCyclePlan table) in Sequence order,
    ''' with the look-ups the billing code makes: by GUID and by the date a bill ends.
    ''' </summary>
    Public Class BillingCyclePlan
        Private m_lstPlan As List(Of Table.Billing.CyclePlan.FieldValueClass)

        Public Sub New(ByVal p_dtPlan As DataTable)
            m_lstPlan = New Table.Billing.CyclePlan(p_dtPlan).GetAllRowValues()
            m_lstPlan.Sort(Function(x, y) x.Sequence.CompareTo(y.Sequence))
        End Sub

        Public ReadOnly Property LstPlan As List(Of Table.Billing.CyclePlan.FieldValueClass)
            Get
                Return m_lstPlan
            End Get
        End Property

        ''' <summary>
        ''' The cycle with the lowest Sequence, or Nothing when the plan has no cycle.
        ''' </summary>
        Public Function GetFirstPlan() As Table.Billing.CyclePlan.FieldValueClass
            If m_lstPlan.Count = 0 Then Return Nothing
            Return m_lstPlan(0)
        End Function

        ''' <summary>
        ''' Nothing when no cycle has this GUID.
        ''' </summary>
        Public Function GetBillCyclePlanByGuid(ByVal p_cyclePlanGuid As Guid) As Table.Billing.CyclePlan.FieldValueClass
            Return m_lstPlan.Find(Function(cycle) cycle.GUID = p_cyclePlanGuid)
        End Function

        ''' <summary>
        ''' The cycle of the account type whose From_Date to To_Date (whole days) holds the day the
        ''' bill ends, or Nothing when no cycle covers it.
        ''' </summary>
        Public Function GetBillCyclePlanGUIDFromBillEndDate(ByVal p_billEndDate As Date, ByVal p_accountType As Schema.BillingAccount.Account_Type) As Table.Billing.CyclePlan.FieldValueClass
            Return m_lstPlan.Find(Function(cycle) cycle.AccountType = p_accountType AndAlso cycle.FromDate.Date <= p_billEndDate.Date AndAlso p_billEndDate.Date <= cycle.ToDate.Date)
        End Function

        ''' <summary>
        ''' First day of the fiscal year (its four-digit name, as BilledHistory.Fiscal_Year holds it):
        ''' the earliest From_Date of the plan's cycles that end in that year. Fiscal year N is the
        ''' year whose bills end from October 1 of N-1 to September 30 of N (the rule the bill run
        ''' stamps Fiscal_Year with); with no cycle in it, October 1 of N-1.
        ''' </summary>
        Public Function GetFiscalYearStartDate(ByVal p_fiscalYear As String) As Date
            Dim cycles As List(Of Table.Billing.CyclePlan.FieldValueClass) = GetFiscalYearCycles(p_fiscalYear)
            If cycles.Count = 0 Then Return FiscalYearFirstDay(p_fiscalYear)
            Return cycles.Min(Function(cycle) cycle.FromDate.Date)
        End Function

        ''' <summary>
        ''' Last day of the fiscal year: the latest To_Date of the plan's cycles that end in it; with
        ''' no cycle in it, September 30 of the year itself.
        ''' </summary>
        Public Function GetFiscalYearEndDate(ByVal p_fiscalYear As String) As Date
            Dim cycles As List(Of Table.Billing.CyclePlan.FieldValueClass) = GetFiscalYearCycles(p_fiscalYear)
            If cycles.Count = 0 Then Return FiscalYearFirstDay(p_fiscalYear).AddYears(1).AddDays(-1)
            Return cycles.Max(Function(cycle) cycle.ToDate.Date)
        End Function

        Private Function GetFiscalYearCycles(ByVal p_fiscalYear As String) As List(Of Table.Billing.CyclePlan.FieldValueClass)
            Dim firstDay As Date = FiscalYearFirstDay(p_fiscalYear)
            Dim lastDay As Date = firstDay.AddYears(1).AddDays(-1)
            Return m_lstPlan.FindAll(Function(cycle) firstDay <= cycle.ToDate.Date AndAlso cycle.ToDate.Date <= lastDay)
        End Function

        Private Shared Function FiscalYearFirstDay(ByVal p_fiscalYear As String) As Date
            Return New Date(CInt(p_fiscalYear) - 1, 10, 1)
        End Function
    End Class
End Namespace
