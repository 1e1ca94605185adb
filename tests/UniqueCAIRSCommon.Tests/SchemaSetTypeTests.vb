' Checks how the SetType table refers to itself. Its Base_Set_Type column gets a foreign key to
' the same table's GUID with Rule.None for both delete and update, so a base set type that another
' row still references cannot be deleted. NewTable creates typed columns but no constraints. Each
' test then calls CreateTableConstraints and CreateForeignKeyConstraints in that order.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaSetTypeTests

    Private Shared Function NewTable(ByVal schema As SetType) As DataSet
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            tbl.Columns.Add(fld.PermName, fld.DataType)
        Next
        Return ds
    End Function

    <Fact>
    Public Sub BaseSetTypePointsAtAnotherSetTypeWithoutCascading()
        Dim schema As New SetType
        Dim ds As DataSet = NewTable(schema)
        schema.CreateTableConstraints(ds)

        schema.CreateForeignKeyConstraints(ds)

        Dim fk As ForeignKeyConstraint = Nothing
        ' Keeps the last foreign key found; the assertions then read its first column pair.
        For Each c As Constraint In ds.Tables(schema.TableName).Constraints
            If TypeOf c Is ForeignKeyConstraint Then fk = DirectCast(c, ForeignKeyConstraint)
        Next
        Assert.NotNull(fk)
        Assert.Equal("Base_Set_Type", fk.Columns(0).ColumnName)
        Assert.Equal("GUID", fk.RelatedColumns(0).ColumnName)
        Assert.Equal(Rule.None, fk.DeleteRule)
        Assert.Equal(Rule.None, fk.UpdateRule)
    End Sub

    <Fact>
    Public Sub DeletingABaseSetTypeStillUsedByAnotherIsRefused()
        Dim schema As New SetType
        Dim ds As DataSet = NewTable(schema)
        schema.CreateTableConstraints(ds)
        schema.CreateForeignKeyConstraints(ds)
        Dim tbl As DataTable = ds.Tables(schema.TableName)
        ' Rows.Add with values fills columns in field order. This relies on GUID and Set_Type_Name
        ' being the first two fields, and it leaves Base_Set_Type null, so this row is the base.
        Dim baseRow As DataRow = tbl.Rows.Add(Guid.NewGuid, "Base")
        Dim derived As DataRow = tbl.NewRow
        derived("GUID") = Guid.NewGuid
        derived("Set_Type_Name") = "Derived"
        derived("Base_Set_Type") = baseRow("GUID")
        tbl.Rows.Add(derived)

        ' With DeleteRule None, deleting a parent row that a child still references throws
        ' InvalidConstraintException instead of cascading to the child or nulling its reference.
        Assert.Throws(Of InvalidConstraintException)(Sub() baseRow.Delete())
    End Sub

End Class
