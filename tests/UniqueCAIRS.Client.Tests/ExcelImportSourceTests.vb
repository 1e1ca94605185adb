Imports CAIRS.ClientDB

''' <summary>An import project's spreadsheet connection string (ImportProject.ConnString), as ClientDBHelper opens it.</summary>
Public Class ExcelImportSourceTests

    <Fact>
    Public Sub ATrailingSemicolonIsNotPartOfTheFilePath()
        Assert.Equal("C:\imports\numbers.xlsx", InfragisticsExcelVirtualDriver.GetDataSource("Provider=Infragistics;DataSource=C:\imports\numbers.xlsx;"))
    End Sub

End Class
