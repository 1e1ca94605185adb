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
    End Class
End Namespace
