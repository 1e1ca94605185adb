' Checks how GetEquipmentChargeType maps an account's three Include flags, together with its
' Boolean argument, to a nullable ChargeType. Each test sets the flags through an object
' initializer, then reads Value or HasValue.
Imports CAIRS.UIHelper.Account.Binding
Imports Unique.DTO.Table.BilledAssignmentAccounts

''' <summary>
''' The charge type that filling an assignment from a billing account picks from the account's
''' charge flags.
''' </summary>
Public Class FillFromAccountValuesTests

    <Fact>
    Public Sub AllThreeFlagsGiveAllCharges()
        Dim values As New FillFromAccountValues With {.IncludeOneTime = True, .IncludeRecurring = True, .IncludeCalls = True}
        Assert.Equal(ChargeType.All_Charges, values.GetEquipmentChargeType(True).Value)
    End Sub

    <Fact>
    Public Sub CallsWinOverOneTimeWhenAllTypesCount()
        Dim values As New FillFromAccountValues With {.IncludeOneTime = True, .IncludeCalls = True}
        ' One-time plus calls, given True, gives Call_Charges.
        Assert.Equal(ChargeType.Call_Charges, values.GetEquipmentChargeType(True).Value)
        ' Without all charge types, calls are ignored.
        Assert.Equal(ChargeType.One_Time_Charges, values.GetEquipmentChargeType(False).Value)
    End Sub

    <Fact>
    Public Sub OneTimeAndRecurringAreAllEquipmentChargesOnlyWithoutCalls()
        Dim values As New FillFromAccountValues With {.IncludeOneTime = True, .IncludeRecurring = True}
        ' One-time plus recurring gives All_Charges when the argument is False, but only
        ' One_Time_Charges when it is True.
        Assert.Equal(ChargeType.All_Charges, values.GetEquipmentChargeType(False).Value)
        Assert.Equal(ChargeType.One_Time_Charges, values.GetEquipmentChargeType(True).Value)
    End Sub

    <Fact>
    Public Sub NoFlagGivesNoChargeType()
        ' With no flag set the result is empty, so Value would throw; the test checks HasValue
        ' instead.
        Assert.False(New FillFromAccountValues().GetEquipmentChargeType(True).HasValue)
    End Sub

End Class
