' Checks ActionReflector, which finds an action's class from the part of a ModelState key before
' the first dot and reads the execution options that class registers for the key. Lookups reach
' classes in the C# assembly as well as this one. A model flagged as a core component gets
' BaseUsers rights without its class. A missing class or key surfaces as an Exception that names
' it. ActionItem.DeriveActionCaption splits words at capitals and joins key parts with dashes, and
' gives an empty string for Nothing.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase

Public Class ActionsReflectorTests

    <Fact>
    Public Sub KeyRunsWithTheOptionsItsClassRegisters()
        Dim model As New Unique.Utilities.ModelState(CESRepairs.UpdateRunRepairs)
        Dim flags As ExecutionFlags = Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionFlags(model)
        Assert.Equal(CESRepairs.UpdateRunRepairs, flags.ActionKey)
        Assert.Equal(New Execute() {Execute.NotSet, Execute.Allow, Execute.Deny}, flags.Options)
    End Sub

    <Fact>
    Public Sub ComponentModelGetsBaseUserRightsWithoutItsClass()
        Dim model As New Unique.Utilities.ModelState("NoSuchClass.SELECT")
        ' With the Core.Base.Component flag set, the same unknown key that throws in the last test
        ' yields flags instead.
        model.HashTable.Add("Core.Base.Component", True)
        Dim flags As ExecutionFlags = Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionFlags(model)
        Assert.Equal(New Execute() {Execute.BaseUsers}, flags.Options)
    End Sub

    <Fact>
    Public Sub ClassesOfTheCSharpAssemblyAreFoundToo()
        Assert.IsType(Of Actions.Address)(Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionClass("Address"))
        Assert.IsType(Of Interface911)(Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionClass("Interface911"))
    End Sub

    <Fact>
    Public Sub UnknownClassOrKeyIsReportedWithItsName()
        Dim ex = Assert.Throws(Of Exception)(Function() Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionFlags(New Unique.Utilities.ModelState("NoSuchClass.SELECT")))
        Assert.Contains("NoSuchClass.SELECT", ex.Message)
        ' The outer message names the whole key, while the inner exception names only the class
        ' part that could not be found.
        Assert.Contains("NoSuchClass", ex.InnerException.Message)
        ex = Assert.Throws(Of Exception)(Function() Unique.CAIRS.Common.Actions.ActionReflector.GetActionExecutionSettings(New CESRepairs(), "CESRepairs.UPDATE.Nothing"))
        Assert.Equal("The action key, CESRepairs.UPDATE.Nothing was not found.", ex.Message)
    End Sub

    <Fact>
    Public Sub OrganizationAssociationKeysAreRegistered()
        Dim all As Hashtable = New ResourceManagerOrgAssoc().GetAllActions(False)
        Dim org As IActionOrganizationAssociation = New ResourceManagerOrgAssoc()
        Assert.True(all.ContainsKey(org.SelectOrganizationAssociationKey))
        Assert.True(all.ContainsKey(org.UpdateOrganizationAssociationKey))
    End Sub

    <Fact>
    Public Sub CaptionSpellsOutTheKey()
        Assert.Equal("Control Numbers Assigned - Delete", ActionItem.DeriveActionCaption("ControlNumbersAssigned.DELETE"))
        Assert.Equal("TCO Main - Update - Select Site Assoc", ActionItem.DeriveActionCaption("TCOMain.UPDATE.SelectSiteAssoc"))
        Assert.Equal(String.Empty, ActionItem.DeriveActionCaption(Nothing))
    End Sub

End Class
