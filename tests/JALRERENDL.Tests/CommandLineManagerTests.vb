' Checks the DBCreator command line. It covers the exit code of a run with no arguments and how
' keyword items route the plain items after them into the product or beta-schema list. It also
' checks that an end item stops reading, and that the initial catalog is taken from a connection
' string.
Imports JALREREN.DL

Public Class CommandLineManagerTests

    <Fact>
    Public Sub StartWithNoArgumentsPrintsUsage()
        Assert.Equal(1, DBCreatorStart.Main(New String() {}))
    End Sub

    <Fact>
    Public Sub KeywordsSwitchTheListThatPlainItemsGoTo()
        Dim cmdLine As New DBCreator.CommandLineManager
        ' CONNECTION takes only the next item. The keepviews item sets a flag without changing the
        ' current list, so C still lands in ProductList after it.
        cmdLine.ProcessCommandLine(New List(Of String) From {"PRODUCT", "A", "B", "CONNECTION", "Server=x", "keepviews", "C", "BETASCHEMA", "S"})

        Assert.Equal(New String() {"A", "B", "C"}, cmdLine.ProductList.ToArray())
        Assert.Equal(New String() {"S"}, cmdLine.BetaSchemaList.ToArray())
        Assert.Equal("Server=x", cmdLine.ConnectionString)
        Assert.True(cmdLine.KeepExistingViews)
    End Sub

    <Fact>
    Public Sub ItemsAfterEndAreIgnored()
        Dim cmdLine As New DBCreator.CommandLineManager
        cmdLine.ProcessCommandLine(New List(Of String) From {"BETASCHEMA", "S", "end", "PRODUCT", "A", "CONNECTION", "Server=x"})

        Assert.Equal(New String() {"S"}, cmdLine.BetaSchemaList.ToArray())
        Assert.Empty(cmdLine.ProductList)
        Assert.Null(cmdLine.ConnectionString)
    End Sub

    <Fact>
    Public Sub InitialCatalogIsReadFromTheConnectionString()
        Assert.Equal("Sales", DBCreator.GetInitialCatalog("Data Source=x;Initial Catalog=Sales;Integrated Security=True"))
        ' Only the Initial Catalog key is read, so a string with just a Database key yields an
        ' empty string.
        Assert.Equal("", DBCreator.GetInitialCatalog("Server=x;Database=Sales"))
    End Sub

End Class
