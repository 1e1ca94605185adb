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

    ''' <summary>
    ''' A list's key leads to its own display class (Utilities.GetDisplayClass takes the class from the key), so the
    ''' list is filled from that class's view: the enhanced account history (BillingCustomerCode.LIST.AccountHistoryEnhanced)
    ''' from the enhanced view, not the plain history's.
    ''' </summary>
    <Fact>
    Public Sub TheEnhancedAccountHistoryListIsFilledFromItsOwnView()
        Dim displaySchema = New Defaults().Fill(New Keys.CustomerCodeEnhancedAccountHistory.DisplayList().DisplayKey)

        Assert.IsType(Of Schema.View.CustomerCodeEnhancedAccountHistory)(displaySchema.SourceSchema)
    End Sub

    ''' <summary>
    ''' The connection group fill percentage list (ConnectionGroup.LIST.ConnectionGroupFillPercentage) finds its display
    ''' class by its key.
    ''' </summary>
    <Fact>
    Public Sub TheFillPercentageListFindsItsDisplayByItsKey()
        Dim displaySchema = New Defaults().Fill(New Keys.ConnectionGroupFillPercentageList.DisplayList().DisplayKey)

        Assert.IsType(Of Schema.View.ConnectionGroupFillPercentageList)(displaySchema.SourceSchema)
    End Sub

End Class
