' Checks the SQL held by ConnectionPathByGroupAndPathCommand: it declares its parameters first and
' selects from ConnectionPath filtered on both the group GUID and the path number.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Connection

Public Class HelperSqlTests

    <Fact>
    Public Sub ConnectionPathLookupFiltersOnGroupAndPathNumber()
        Dim cmd As New ConnectionPathByGroupAndPathCommand()
        Dim sql As String = cmd.LastSqlQuery
        Assert.StartsWith("DECLARE @ConnectionGroupGUID UniqueIdenti", sql)
        Assert.Contains(" FROM ConnectionPath", sql)
        Assert.Contains(" WHERE ConnectionGroupGUID = @ConnectionGroupGUID AND Path_Number = @Path_Number", sql)
    End Sub

End Class
