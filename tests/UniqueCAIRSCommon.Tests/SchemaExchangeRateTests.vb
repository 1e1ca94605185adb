' Checks that UCE_ExchangeRate's table constraints forbid a second rate for the same pricing group
' and date, while another date in the same group is allowed.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaExchangeRateTests

    <Fact>
    Public Sub OneRatePerPricingGroupAndDate()
        Dim schema As New UCE_ExchangeRate
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            tbl.Columns.Add(fld.PermName, fld.DataType)
        Next

        schema.CreateTableConstraints(ds)

        Dim group As Guid = Guid.NewGuid
        tbl.Rows.Add(Guid.NewGuid, group, #6/23/2009#, 1.5)
        tbl.Rows.Add(Guid.NewGuid, group, #6/24/2009#, 1.6)
        ' The same group and first date are repeated, differing only in GUID and rate.
        Assert.Throws(Of ConstraintException)(Sub() tbl.Rows.Add(Guid.NewGuid, group, #6/23/2009#, 1.7))
    End Sub

End Class
