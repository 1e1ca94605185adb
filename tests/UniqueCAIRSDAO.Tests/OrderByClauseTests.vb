''' <summary>
''' The data layer's sort clause helpers (DAOHelper.DAOCommandBuilder): a column whose name begins
''' with DESC stays a column, and reversing a sort turns ASC into DESC instead of adding DESC after it.
''' </summary>
Public Class OrderByClauseTests

    Private Shared Function NewBuilder() As DAOHelper.DAOCommandBuilder
        Return New DAOHelper.DAOCommandBuilder(New DAOHelper(Nothing, Nothing, Nothing))
    End Function

    <Fact>
    Public Sub ADescriptionColumnIsReversedToDescending()
        Dim bld = NewBuilder()
        bld.AddReverseOrderByClause("ORDER BY Description, Name DESC")

        Assert.Equal(" ORDER BY  Description DESC, Name", bld.GetSqlQuery)
    End Sub

    <Fact>
    Public Sub AnAscendingColumnIsReversedToDescendingAlone()
        Dim bld = NewBuilder()
        bld.AddReverseOrderByClause("ORDER BY Name ASC")

        Assert.Equal(" ORDER BY  Name DESC", bld.GetSqlQuery)
    End Sub

    <Fact>
    Public Sub TheFieldListKeepsADescriptionColumn()
        Assert.Equal({"Description", "Name"}, NewBuilder().ReturnOrderByFields("ORDER BY Description DESC, Name", False))
    End Sub
End Class
