' Adds one secondary data file to a database filegroup by building and running an ALTER DATABASE
' ... ADD FILE ... TO FILEGROUP statement. The file's logical name and its .ndf path come from the
' database name, the filegroup name and a number the caller passes. Callers adding several files
' to one group must therefore pass distinct numbers. The command keeps no state between calls,
' which is why its init, connection and dispose hooks are empty.
Option Strict On
Option Explicit On

Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports System.Data.Common
Imports Unique.Utilities


Namespace Root.DAOCore.DDL.Command
Friend Class AddFileToGroup
    Inherits DAODataCommand.BaseCommandManager


    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub

    Private Sub InitProperties()

    End Sub

    Protected Overrides Sub AfterConnectionSet()

    End Sub

    Protected Overrides Sub DoDispose()

    End Sub


    ''' <summary>
    ''' fileSizeInKB sets the initial SIZE in kilobytes and is 2048 KB when omitted, while the
    ''' growth step is fixed at 10240KB.
    ''' </summary>
    Public Sub AddFile(filegroup As FileGroup, fileNum As Integer, databasename As String, filegroupPath As String, Optional fileSizeInKB As Integer = 2048)
        Dim cb As ICommandBuilder
        Dim logicalFilename As String
        Dim physicalFilename As String

        cb = CreateBuilder()
        ' Brackets are stripped so the logical name is plain text: "[Sales]" with group "Data" and
        ' fileNum 3 gives "Sales_Data3".
        logicalFilename = Replace(Replace(databasename, "[", ""), "]", "") + "_" + filegroup.Name + CStr(fileNum)
        ' The physical file takes the logical name plus ".ndf", placed under filegroupPath, so the
        ' example above becomes Sales_Data3.ndf in that folder.
        physicalFilename = FileHelperFunctions.CombinePathAndFileName(filegroupPath, logicalFilename + ".ndf")

        cb.AddRawSQLText("ALTER DATABASE ")
        cb.AddRawSQLText(databasename)
        cb.AddRawSQLText(" ADD FILE (")
        cb.AddRawSQLText("NAME = N'")
        ' Single quotes are doubled because both names sit inside N'...' literals; databasename
        ' and filegroup.Name are written into the statement unchanged.
        cb.AddRawSQLText(Replace(logicalFilename, "'", "''"))
        cb.AddRawSQLText("', FILENAME = N'")
        cb.AddRawSQLText(Replace(physicalFilename, "'", "''"))
        cb.AddRawSQLText("',SIZE = ")
        cb.AddRawSQLText(fileSizeInKB.ToString())
        cb.AddRawSQLText(" KB, FILEGROWTH = 10240KB")
        cb.AddRawSQLText(") TO FILEGROUP ")
        cb.AddRawSQLText(filegroup.Name)

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                ' The failure is rethrown as a DataException carrying the filegroup name and the
                ' full statement, with the server error kept as the inner exception.
                Throw New DataException("Failed to add file to filegroup, " + filegroup.Name + vbCrLf &
                                       "Query String: " + cmd.CommandText, ex)
            End Try
        End Using
    End Sub

End Class
End Namespace
