' Checks the QTel5000Main schema's origin number columns. One test checks their lengths and
' table-qualified names. The other checks that the table constraints reject a row repeating an
' existing NPA, NXX and number. NewTable builds a one-table DataSet with a typed column for each
' schema field, then calls CreateTableConstraints. AddOrigin gives each row a new GUID, so only
' the origin columns can collide.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaOriginNumberTests

    Private Shared Function NewTable(ByVal schema As QTel5000Main) As DataTable
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            tbl.Columns.Add(fld.PermName, fld.DataType)
        Next
        schema.CreateTableConstraints(ds)
        Return tbl
    End Function

    Private Shared Sub AddOrigin(ByVal tbl As DataTable, ByVal npa As String, ByVal nxx As String, ByVal number As String)
        Dim row As DataRow = tbl.NewRow
        row(QTel5000Main.Fields.GUID.ToString) = Guid.NewGuid
        row(QTel5000Main.Fields.Origin_NPA.ToString) = npa
        row(QTel5000Main.Fields.Origin_NXX.ToString) = nxx
        row(QTel5000Main.Fields.Origin_Number.ToString) = number
        tbl.Rows.Add(row)
    End Sub

    <Fact>
    Public Sub OriginNumberColumnsTakeTheirSizes()
        Dim schema As New QTel5000Main
        Assert.Equal("QTel5000Main", schema.TableName)
        Assert.Equal(3, schema(QTel5000Main.Fields.Origin_NPA).MaxLength)
        Assert.Equal(4, schema(QTel5000Main.Fields.Origin_Number).MaxLength)
        Assert.Equal("QTel5000Main.Origin_NXX", schema.Fn(QTel5000Main.Fields.Origin_NXX, True))
    End Sub

    <Fact>
    Public Sub ASecondRecordForTheSameOriginNumberIsRejected()
        Dim tbl As DataTable = NewTable(New QTel5000Main)
        ' The second row differs from the first only in its number and is accepted, so the
        ' constraint does not block rows that share NPA and NXX alone.
        AddOrigin(tbl, "703", "555", "0100")
        AddOrigin(tbl, "703", "555", "0101")

        ' The third row repeats 703/555/0100 exactly and throws ConstraintException. The count
        ' stays at 2, so the failed Add leaves no partial row behind.
        Assert.Throws(Of ConstraintException)(Sub() AddOrigin(tbl, "703", "555", "0100"))
        Assert.Equal(2, tbl.Rows.Count)
    End Sub

End Class
