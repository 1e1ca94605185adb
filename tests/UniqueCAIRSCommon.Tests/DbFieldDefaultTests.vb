Imports Unique.Utilities

''' <summary>
''' The schema classes name column defaults under many names; each must give the SQL default of the
''' stored value it stands for.
''' </summary>
Public Class DbFieldDefaultTests

    <Fact>
    Public Sub SchemaNamesGiveTheirSqlServerDefault()
        Dim sqlServer = DBField.EnumDBType.SQLServer
        Assert.Equal("(NEWID())", DBField.DbDefaultText(sqlServer, DbFieldDefault.NewGuid))
        Assert.Equal("(getdate())", DBField.DbDefaultText(sqlServer, DbFieldDefault.CurrentDate))
        Assert.Equal("(0)", DBField.DbDefaultText(sqlServer, DbFieldDefault.Zero))
        Assert.Equal("1", DBField.DbDefaultText(sqlServer, DbFieldDefault.DefaultTrue))
        Assert.Equal("", DBField.DbDefaultText(sqlServer, DbFieldDefault.Required))
    End Sub

    <Fact>
    Public Sub ValuesWithoutAnEarlierMemberHaveTheirOwn()
        Dim sqlServer = DBField.EnumDBType.SQLServer
        Assert.Equal("-1", DBField.DbDefaultText(sqlServer, DbFieldDefault.DefaultNegativeOne))
        Assert.Equal("200", DBField.DbDefaultText(sqlServer, DbFieldDefault.Two_Hundred))
        Assert.Equal("9", DBField.DbDefaultText(DBField.EnumDBType.Oracle, DbFieldDefault.isNine))
    End Sub

End Class
