' Checks that a DAOSqlJoin wrapped around a command builder writes its joins into that builder's
' text in call order. An inner join is followed by a left outer join off the table just joined.
Imports Unique.CoreBase.Root.DAOCore

Public Class DAOSqlJoinCommandBuilderTests

    <Fact>
    Public Sub JoinsGoIntoTheCommandBuildersText()
        Dim bld = DAOFactory.CreateSqlServerDAOManager("Data Source=127.0.0.1,14330;Initial Catalog=CairsTest;User ID=sa;Password=x").CreateCommandBuilder()
        bld.AddRawSQLText("SELECT * FROM ")
        Dim join As New DAOSqlJoin(bld)
        join.AddInnerJoin("Charge", "FileGUID", "ImportFile", "GUID", True)
        join.AddLeftOuterJoin("ImportFile", "InvoiceGUID", "Invoice", "GUID")

        Assert.Equal("SELECT * FROM Charge INNER JOIN ImportFile ON Charge.FileGUID = ImportFile.GUID LEFT OUTER JOIN Invoice ON ImportFile.InvoiceGUID = Invoice.GUID", bld.GetSqlQuery)
    End Sub

End Class
