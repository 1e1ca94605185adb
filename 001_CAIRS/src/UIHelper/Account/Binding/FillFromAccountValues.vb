' Holds the billing account and the charge-type choices used to fill accounting entries, and
' reduces those choices to a single charge type.
Imports Unique.DTO.Table

Namespace UIHelper.Account.Binding

    Public Class FillFromAccountValues

        Public Property BillingAccountGuid As Guid

        Public Property IncludeOneTime As Boolean
        Public Property IncludeRecurring As Boolean
        Public Property IncludeCalls As Boolean

        ''' <summary>
        ''' With all charge types, all three flags must be set; otherwise IncludeCalls is ignored.
        ''' </summary>
        Public Function IncludeAllEquipmentCharges(ByVal includeAllChargeTypes As Boolean) As Boolean
            If includeAllChargeTypes Then
                Return IncludeOneTime AndAlso IncludeRecurring AndAlso IncludeCalls
            Else
                Return IncludeOneTime AndAlso IncludeRecurring
            End If
        End Function

        ''' <summary>
        ''' The checks run in order: with includeAllChargeTypes True and only IncludeOneTime and
        ''' IncludeCalls set, the result is Call_Charges, but with False it is One_Time_Charges.
        ''' With no flags set, the result is Nothing.
        ''' </summary>
        Public Function GetEquipmentChargeType(ByVal includeAllChargeTypes As Boolean) As BilledAssignmentAccounts.ChargeType?
            If IncludeAllEquipmentCharges(includeAllChargeTypes) Then
                Return BilledAssignmentAccounts.ChargeType.All_Charges
            ElseIf includeAllChargeTypes AndAlso IncludeCalls Then
                Return BilledAssignmentAccounts.ChargeType.Call_Charges
            ElseIf IncludeOneTime Then
                Return BilledAssignmentAccounts.ChargeType.One_Time_Charges
            ElseIf IncludeRecurring Then
                Return BilledAssignmentAccounts.ChargeType.Recurring_Charges
            Else
                Return Nothing
            End If
        End Function

    End Class

End Namespace
