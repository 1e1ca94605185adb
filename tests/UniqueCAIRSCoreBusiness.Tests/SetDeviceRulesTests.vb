Imports Unique.CAIRS.Core.Business.SetDevice.Rules

''' <summary>
''' Each switch model keeps its class of service in one place; the models that inherit another
''' keep it where that one does.
''' </summary>
Public Class SetDeviceRulesTests

    <Fact>
    Public Sub InheritedModelsKeepClassOfServiceWhereTheirParentDoes()
        Assert.Equal(BaseRules.ClassOfServiceLocationEnum.Directory_Line, New CS2100().ClassOfServiceLocation)
        Assert.Equal(BaseRules.ClassOfServiceLocationEnum.Set_Device, New CS1000().ClassOfServiceLocation)
    End Sub

End Class
