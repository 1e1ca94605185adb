' Checks that a join added after CreateRawSQLText is appended to the replaced text, so the query
' reads Site INNER JOIN Building ON Site.GUID = Building.SiteGUID after FROM.
Imports Unique.CoreBase.Root.DAOCore

Public Class DAOCommandBuilderRawTextTests
    <Fact>
    Public Sub JoinAfterReplacedTextLandsInTheQuery()
        Dim bld = DAOFactory.CreateSqlServerDAOManager("Data Source=127.0.0.1,14330;Initial Catalog=CairsTest;User ID=sa;Password=x").CreateCommandBuilder()
        bld.CreateRawSQLText("SELECT * FROM ")
        bld.AddInnerJoin("Site", "GUID", "Building", "SiteGUID")

        Assert.Equal("SELECT * FROM Site INNER JOIN Building ON Site.GUID = Building.SiteGUID", bld.GetSqlQuery)
    End Sub
End Class
