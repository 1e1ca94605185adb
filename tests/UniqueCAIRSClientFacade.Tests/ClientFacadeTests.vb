' Checks how the client facade handles an action key whose class does not exist, both through
' WinServiceController.TransferControl and through ClientFacadeController.PerformAction run in
' process. A batch ModelState keyed Maintenance.PerformMultipleActions holds child models in
' ModelList. Flags in its HashTable decide what a failure does: throw and stop the batch, be
' recorded on the parent only, or be recorded while every child still runs. Each test builds fresh
' models, so the tests share no state.
Imports Unique.CAIRS.ClientFacade
Imports Unique.Utilities
Imports WindowsServiceController

Public Class ClientFacadeTests

    ''' <summary>
    ''' No action class answers to this class part, so every lookup built from it fails; the LIST
    ''' suffix gives it the ClassName.VERB shape of a real key.
    ''' </summary>
    Private Const UnknownKey As String = "NoSuchActionClass.LIST"

    <Fact>
    Public Sub TransferControl_UnknownKey_ThrowsUniqueException()
        Dim ms As New ModelState(UnknownKey)

        Dim ex = Assert.Throws(Of UniqueException)(Sub() WinServiceController.TransferControl(ms, True, False))

        Assert.Contains(UnknownKey, ex.Message)
    End Sub

    <Fact>
    Public Sub PerformAction_InProcess_UnknownKey_StoresProgramExceptionOnModel()
        Dim ms As New ModelState(UnknownKey)

        Assert.ThrowsAny(Of Exception)(Sub() ClientFacadeController.PerformAction(ms, False))

        Assert.IsType(Of UniqueException)(ms.Exception)
    End Sub

    ''' <summary>
    ''' Builds a batch parent whose two children both fail, so a test can tell whether the second
    ''' child ran by whether its Exception was set.
    ''' </summary>
    Private Shared Function Batch(ParamArray flags As String()) As ModelState
        Dim parent As New ModelState("Maintenance.PerformMultipleActions")
        For Each flag As String In flags
            parent.HashTable(flag) = False
        Next
        parent.ModelList.Add(New ModelState(UnknownKey))
        parent.ModelList.Add(New ModelState("NoSuchActionClass.SELECT"))
        Return parent
    End Function

    <Fact>
    Public Sub PerformMultipleActions_FirstActionFails_ThrowsAndStops()
        Dim parent = Batch()
        Dim first = DirectCast(parent.ModelList(0), ModelState)
        Dim second = DirectCast(parent.ModelList(1), ModelState)

        Assert.Throws(Of UniqueException)(Sub() ClientFacadeController.PerformAction(parent, False))

        Assert.IsType(Of UniqueException)(first.Exception)
        ' The failing child's exception carries the key it ran under in Data("ActionKey"), which
        ' shows which batch step failed.
        Assert.Equal(UnknownKey, first.Exception.Data("ActionKey"))
        Assert.Null(second.Exception)
    End Sub

    <Fact>
    Public Sub PerformMultipleActions_RecordFirstOccurringException_RecordsWithoutThrowing()
        ' Only the presence of the key counts: it is stored with False.
        Dim parent = Batch("RecordFirstOccurringException")

        ClientFacadeController.PerformAction(parent, False)

        Assert.Same(DirectCast(parent.ModelList(0), ModelState).Exception, parent.Exception)
        Assert.Equal(0, parent.HashTable("FirstErrorIndex"))
        Assert.Null(DirectCast(parent.ModelList(1), ModelState).Exception)
    End Sub

    <Fact>
    Public Sub PerformMultipleActions_RecordFirstAndThrowForAll_RunsEveryAction()
        Dim parent = Batch("RecordFirstOccurringException", "ThrowErrorForAllActions")

        ClientFacadeController.PerformAction(parent, False)

        Assert.Same(DirectCast(parent.ModelList(0), ModelState).Exception, parent.Exception)
        Assert.Equal(0, parent.HashTable("FirstErrorIndex"))
        Assert.NotNull(DirectCast(parent.ModelList(1), ModelState).Exception)
    End Sub

End Class
