' Checks the SQL text that QueryStringBuilder chains into. The select list is joined by commas
' without spaces, the ON equality has no spaces, and And conditions are wrapped in parentheses.
Imports Unique.CAIRS.Common

Public Class QueryStringBuilderTests

    <Fact>
    Public Sub BuildsSelectWithJoinAndCondition()
        Dim sql As String = New QueryStringBuilder() _
            .Select("s.GUID", QueryStringBuilder.As("s.Name", "SiteName")) _
            .From("Site s") _
            .InnerJoin("Building b", "b.SiteGUID", "s.GUID") _
            .Where("s.Active=1") _
            .And("b.Floor", QueryStringBuilder.Op.GreaterThan, "2") _
            .ToString()
        Assert.Equal("SELECT s.GUID,s.Name AS SiteName FROM Site s INNER JOIN Building b ON b.SiteGUID=s.GUID WHERE s.Active=1 AND (b.Floor > 2)", sql)
    End Sub

    <Fact>
    Public Sub ExprOrIsNullAlsoMatchesMissingValues()
        Dim sql As String = New QueryStringBuilder().ExprOrIsNull("x", "=", "1").ToString()
        ' The doubled spaces around IS are part of the expected output.
        Assert.Equal("((x = 1) OR (x  IS  NULL))", sql)
    End Sub

End Class
