' Editable descriptor for the number of days after a cycle's end date that the bill runs. CByte
' throws OverflowException for values outside 0 to 255.
Namespace BillingCyclePlanBinding.BaseProperties
Public Class DaysUntilBillDateProperty
    Inherits BaseByteProperty
    Public Const PropertyName As String = "Days to Wait Before Running Bill"

    Sub New()
        MyBase.New("Days to Wait Before Running Bill")
    End Sub

    Protected Overrides Function GetValue(component As PlanPropertyData) As Object
        Return component.NumberOfDaysUntilBillingDateAfterEndDate
    End Function

    Protected Overrides Sub SetValue(component As PlanPropertyData, value As Object)
        component.NumberOfDaysUntilBillingDateAfterEndDate = CByte(value)
    End Sub

End Class
End Namespace
