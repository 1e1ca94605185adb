''' <summary>
''' Console start of the database creator: creates or updates the database that the CONNECTION
''' argument names, from the schema classes, with the command line that CommandLineManager parses.
''' </summary>
Public Module DBCreatorStart

    Function Main(ByVal args As String()) As Integer
        Dim cmdLine As New DBCreator.CommandLineManager
        cmdLine.ProcessCommandLine(New List(Of String)(args))
        If String.IsNullOrEmpty(cmdLine.ConnectionString) Then
            Console.WriteLine("Usage: JALREREN.DL.exe CONNECTION <connection string> [PRODUCT <name> ...] [BETASCHEMA <name> ...] [ROWVERSIONASCOPY] [KEEPVIEWS] [END]")
            Console.WriteLine("Creates the database's tables, views and stored procedures, or brings them up to date.")
            Return 1
        End If
        Using creator As New DBCreator(cmdLine.ConnectionString, String.Empty, cmdLine, Nothing)
            Console.WriteLine(creator.CreateSqlDatatablesAndViews())
        End Using
        Return 0
    End Function

End Module
