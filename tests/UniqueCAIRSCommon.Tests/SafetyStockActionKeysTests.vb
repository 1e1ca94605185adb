' Checks that the reflector finds the List action key's execution settings on an
' EquipmentAndServiceBySafetyStock instance.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase

Public Class SafetyStockActionKeysTests

    <Fact>
    Public Sub ListKeyIsFoundAmongAllActions()
        Dim flags As ExecutionFlags = Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionSettings(New EquipmentAndServiceBySafetyStock(), EquipmentAndServiceBySafetyStock.List)
        Assert.Equal(EquipmentAndServiceBySafetyStock.List, flags.ActionKey)
    End Sub

End Class
