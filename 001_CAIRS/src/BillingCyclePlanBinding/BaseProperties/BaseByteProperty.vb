' Abstract, always-editable base for byte-valued descriptors over PlanPropertyData, the plan-wide
' day offsets.
Imports Unique.CoreBase.Binding.General

Namespace BillingCyclePlanBinding.BaseProperties
Public MustInherit Class BaseByteProperty
    Inherits BasePropertyDescriptor(Of PlanPropertyData, Byte)

    Sub New(displayName As String)
        MyBase.New(displayName, False)
    End Sub

End Class
End Namespace
