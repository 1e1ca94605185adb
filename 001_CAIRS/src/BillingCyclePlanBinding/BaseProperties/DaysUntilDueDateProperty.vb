' Editable descriptor for the number of days after a cycle's end date until the bill is due.
' CyclePlanDateItem matches its PropertyName so that it recomputes only the due dates.
Namespace BillingCyclePlanBinding.BaseProperties
Public Class DaysUntilDueDateProperty
    Inherits BaseByteProperty
    Public Const PropertyName As String = "Days to Wait Until Bill is Due"
    Sub New()
        MyBase.New("Days to Wait Until Bill is Due")
    End Sub

    Protected Overrides Function GetValue(component As PlanPropertyData) As Object
        Return component.NumberOfDaysUntilDueDateAfterEndDate
    End Function

    Protected Overrides Sub SetValue(component As PlanPropertyData, value As Object)
        component.NumberOfDaysUntilDueDateAfterEndDate = CByte(value)
    End Sub

End Class
End Namespace
