' Checks that ADOMod.CreateForeignKey, given no rules, names the constraint FK_, then the child
' table, the parent table and the child column. The constraint takes no action on delete and
' cascades updates.
Imports System.Data

Public Class ADOModForeignKeyTests

    <Fact>
    Public Sub ForeignKeyWithoutRulesTakesNoActionOnDeleteAndCascadesUpdates()
        Dim ds As New DataSet
        Dim parent = ds.Tables.Add("Parent")
        parent.Columns.Add("GUID", GetType(Guid))
        parent.Constraints.Add(New UniqueConstraint(parent.Columns("GUID")))
        Dim child = ds.Tables.Add("Child")
        child.Columns.Add("ParentGUID", GetType(Guid))

        ADOMod.CreateForeignKey(ds, "Child", "Parent", "ParentGUID", "GUID")

        Dim fk = DirectCast(child.Constraints("FK_Child_Parent_ParentGUID"), ForeignKeyConstraint)
        Assert.Equal(Rule.None, fk.DeleteRule)
        Assert.Equal(Rule.Cascade, fk.UpdateRule)
    End Sub

End Class
