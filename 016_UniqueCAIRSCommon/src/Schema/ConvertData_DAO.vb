Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

    ''' <summary>
    ''' DAO access for the data conversions: the arguments a conversion builds its commands from.
    ''' </summary>
    Public Class ConvertData_DAO

        ''' <summary>
        ''' The DAO manager of the database being converted.
        ''' </summary>
        Public Class Args
            Inherits DAODataCommand.ArgsBaseDataCommand
        End Class

    End Class

    Partial Public Class Conversions

        ''' <summary>
        ''' Arguments whose DAO manager the DAO factory builds from the conversion's SQL Server
        ''' connection string, so the conversion works on the database being converted.
        ''' </summary>
        Public Shared Function CreateToUseDAOFactoryToConvert(params As IConvertDataParams) As ConvertData_DAO.Args
            Dim args As New ConvertData_DAO.Args
            args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Return args
        End Function

    End Class

End Namespace
