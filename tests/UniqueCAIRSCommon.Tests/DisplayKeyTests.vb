Imports Unique.CAIRS.Common.Display

Public Class DisplayKeyTests

    ''' <summary>
    ''' A display class builds its keys as ClassName &amp; "." &amp; suffix; the results must be the keys
    ''' the DAO and the menus ask for ("AuthorizationCode.List.BySubscriber", "BillingAccount.List.Details",
    ''' "AuthorizationCode.WorkOrderSelect").
    ''' </summary>
    <Fact>
    Public Sub SuffixesComposeTheKeysTheCallersUse()
        Assert.Equal("AuthorizationCode.List.BySubscriber", "AuthorizationCode" & Keys.Delimiter & Keys.Const_DisplayKeyListBySubscriber)
        Assert.Equal("BillingAccount.List.Details", "BillingAccount" & Keys.Delimiter & Keys.Const_DisplayKeyListDetails)
        Assert.Equal("AuthorizationCode.WorkOrderSelect", "AuthorizationCode" & Keys.Delimiter & Keys.Const_DisplayKeyWorkOrderSelect)
    End Sub

End Class
