' Abstract base that binds integer-valued columns of CyclePlanDateItem to the generic property
' descriptor, passing the name and read-only flag through.
Imports Unique.CoreBase.Binding.General

Namespace BillingCyclePlanBinding.BaseCyclePlan
Public MustInherit Class BaseIntProperty
    Inherits BasePropertyDescriptor(Of CyclePlanDateItem, Integer)

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Sub New(displayName As String, p_isReadOnly As Boolean)
        MyBase.New(displayName, p_isReadOnly)
    End Sub
End Class
End Namespace
