' Tests whether an assignment's charge type covers a requested charge type: All_Charges covers
' every type, and any other type covers only itself.
Imports Unique.DTO.Table
Namespace Helpers.DAOCore.Billing.DynamicBilling.Support
Public Class ChargeTypeHelper
    Public Function IsChargeTypeCovered(dtoChargeType As BilledAssignmentAccounts.ChargeType, checkType As BilledAssignmentAccounts.ChargeType) As Boolean
        Return IsChargeTypeCovered(CByte(dtoChargeType), checkType)
    End Function

    ''' <summary>
    ''' For example, All_Charges checked against One_Time_Charges gives True, while One_Time_Charges
    ''' checked against All_Charges gives False.
    ''' </summary>
    Public Function IsChargeTypeCovered(dtoChargeType As Byte, checkType As BilledAssignmentAccounts.ChargeType) As Boolean
        If dtoChargeType = BilledAssignmentAccounts.ChargeType.All_Charges Then
            Return True
        ElseIf dtoChargeType = checkType Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
