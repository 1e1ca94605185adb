' Checks the keys ConnectionPath publishes: each is the class name, a dot and a verb, optionally
' followed by a sub-action name. GetAllActions(False) gives the 5 basic keys. GetAllActions(True)
' adds the sub-actions for 11 in all, each mapped to ExecutionFlags holding the key and its
' Execute options. ActionParser takes the root class from a key and forms DAO and BO instance
' names from it.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase

Public Class ActionsTests

    <Fact>
    Public Sub ActionKeysAreClassNameAndVerb()
        Dim actions As New ConnectionPath()
        Assert.Equal("ConnectionPath.INSERT", actions.InsertKey)
        Assert.Equal("ConnectionPath.INSERT.BEGIN", actions.InsertBeginKey)
        Assert.Equal("ConnectionPath.LIST.GetMinPath", ConnectionPath.GetMinPath)
        Assert.Equal("ConnectionPath.SELECT.Range", ConnectionPath.SelectRange)
    End Sub

    <Fact>
    Public Sub SubActionsAreListedOnlyWhenAsked()
        Dim actions As New ConnectionPath()
        Dim basic As Hashtable = actions.GetAllActions(False)
        Dim all As Hashtable = actions.GetAllActions(True)
        Assert.Equal(5, basic.Count)
        Assert.False(basic.ContainsKey(ConnectionPath.InsertBegin))
        Assert.Equal(11, all.Count)
        Assert.True(all.ContainsKey(ConnectionPath.InsertBegin))
        Assert.True(all.ContainsKey(ConnectionPath.ImportInsert))
    End Sub

    <Fact>
    Public Sub EachKeyCarriesItsExecutionOptions()
        Dim all As Hashtable = New ConnectionPath().GetAllActions(True)
        Dim basicFlags = CType(all(ConnectionPath.Update), ExecutionFlags)
        Assert.Equal(New Execute() {Execute.AllUsers, Execute.SMUser, Execute.SMAdmin}, basicFlags.Options)
        Dim rangeFlags = CType(all(ConnectionPath.SelectRange), ExecutionFlags)
        Assert.Equal(ConnectionPath.SelectRange, rangeFlags.ActionKey)
        Assert.Equal(New Execute() {Execute.Before, Execute.During, Execute.After}, rangeFlags.Options)
    End Sub

    <Fact>
    Public Sub ActionKeyNamesItsDataClass()
        Assert.Equal("ConnectionPath", ActionParser.GetRootAction(ConnectionPath.Insert))
        Assert.Equal("Unique.CAIRS.DAO.WorkOrderMain", ActionParser.GetDAOInstanceName("WorkOrderMain.UPDATE"))
        Assert.Equal("Unique.CAIRS.DAO.BillingAccountOrgAssoc", ActionParser.GetBOInstanceName("BillingAccountOrgAssoc.LIST"))
        ' Unlike BillingAccountOrgAssoc, a ConnectionPath key gets no BO instance name; the call
        ' throws instead.
        Assert.Throws(Of Exception)(Function() ActionParser.GetBOInstanceName("ConnectionPath.LIST"))
    End Sub

End Class
