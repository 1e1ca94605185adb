' Provides the view DDL that other commands here rely on: an existence check, a drop, an alter and
' a create. ViewExists is a parameterised query whose statement comes from ConfigureBuilder and
' which Exists reuses with a new view name on each call. The other classes assemble a raw
' statement per call and run it through the shared execution manager. AlterView and CreateView
' report failures as DataException, which the null-filtering unique index logic catches and wraps.
Imports System
Imports System.Data
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command

  Public Class ViewExists

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      InitCommand()
    End Sub
    ''' <summary>
    ''' The TABLE_TYPE filter limits matches to views, so a table with the same name does not count.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

      ' SELECT TOP 1 TABLE_NAME FROM INFORMATION_SCHEMA.tables
      ' WHERE TABLE_NAME = @TABLE_NAME
      ' AND TABLE_TYPE = 'VIEW'
      sqlBuilder.AddSelectClause()
      sqlBuilder.AddTopClause(1)
      sqlBuilder.AddRawSQLText("TABLE_NAME")
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText("INFORMATION_SCHEMA.tables")
      sqlBuilder.AddWhereClause()
      sqlBuilder.AddSQLExpression("TABLE_NAME", "=", String.Empty, System.Data.DbType.String)
      sqlBuilder.AddAndClause()
      sqlBuilder.AddSQLExpression("TABLE_TYPE", "=", "VIEW", System.Data.DbType.String)

    End Sub

    Public Function Exists(ByVal viewName As String) As Boolean

      Dim result As Object

      ' Relies on the TABLE_NAME expression being added first in ConfigureBuilder, making it
      ' Parameters(0).
      m_dbCommand.Parameters(0).Value = viewName
      result = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)

      ' ExecuteScalar gives Nothing when no row matches, so any matching view yields True.
      Return (result IsNot Nothing)
    End Function

  End Class

  Public Class DeleteView

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    ''' <summary>
    ''' Created with the same arguments as this command, given the same connection, and disposed
    ''' along with it.
    ''' </summary>
    Private m_cmdViewExists As ViewExists

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      m_cmdViewExists = New ViewExists(BaseDataCommandArgs)
    End Sub
    Protected Overrides Sub AfterConnectionSet()
      m_cmdViewExists.ConnectionManager = ConnectionManager
    End Sub
    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_cmdViewExists)
      m_cmdViewExists = Nothing
    End Sub

    ''' <summary>
    ''' The view name is appended as given, without brackets, so a name that needs quoting must
    ''' arrive already bracketed. Failures are rethrown with the view name and the SQL text.
    ''' </summary>
    Public Sub Delete(ByVal viewName As String)

      Dim sqlBuilder As ICommandBuilder
      sqlBuilder = CreateBuilder()

      sqlBuilder.AddRawSQLText("DROP VIEW ")
      sqlBuilder.AddRawSQLText(viewName)

      Using cmdDeleteView As DbCommand = sqlBuilder.BuildDbCommand(True)
        Try
          DAOManager.ExecutionManager.ExecuteNonQuery(cmdDeleteView)
        Catch ex As Exception
          Throw New Exception("Failed to delete view: " & vbNewLine & _
                    "View: " & viewName & vbNewLine & _
                   "SQL Command: " & cmdDeleteView.CommandText & vbNewLine, ex)
        End Try
      End Using

    End Sub

  End Class

  Public Class AlterView

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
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
    ''' Produces ALTER VIEW [name] [WITH SCHEMABINDING] AS text. The name is bracketed here, so
    ''' callers pass it without brackets. Schema binding is what lets the view be indexed.
    ''' </summary>
    Public Sub Alter(ByVal viewName As String,
                     ByVal viewText As String,
                     Optional ByVal useSchemaBinding As Boolean = False)

      Dim sqlBuilder As ICommandBuilder

      sqlBuilder = CreateBuilder()

      sqlBuilder.AddRawSQLText("ALTER VIEW [")
      sqlBuilder.AddRawSQLText(viewName)
      sqlBuilder.AddRawSQLText("]")
      If (useSchemaBinding = True) Then
        sqlBuilder.AddRawSQLText(" WITH SCHEMABINDING")
      End If
      sqlBuilder.AddRawSQLText(" AS ")
      sqlBuilder.AddRawSQLText(viewText)

      Using cmdAlterView As DbCommand = sqlBuilder.BuildDbCommand(True)
        Try
          DAOManager.ExecutionManager.ExecuteNonQuery(cmdAlterView)
        Catch ex As Exception
          Throw New DataException("Failed to alter view: " & viewName _
                                  & vbNewLine & "SQL text: " & cmdAlterView.CommandText, ex)
        End Try
      End Using

    End Sub

  End Class

  Public Class CreateView

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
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
    ''' Same statement shape as Alter but with CREATE, so it fails if the view already exists;
    ''' CreateNoNullView checks ViewExists to choose between the two.
    ''' </summary>
    Public Sub Create(ByVal viewName As String,
                      ByVal viewText As String,
                      Optional ByVal useSchemaBinding As Boolean = False)

      Dim sqlBuilder As ICommandBuilder

      sqlBuilder = CreateBuilder()

      sqlBuilder.AddRawSQLText("CREATE VIEW [")
      sqlBuilder.AddRawSQLText(viewName)
      sqlBuilder.AddRawSQLText("]")
      If (useSchemaBinding = True) Then
        sqlBuilder.AddRawSQLText(" WITH SCHEMABINDING")
      End If
      sqlBuilder.AddRawSQLText(" AS ")
      sqlBuilder.AddRawSQLText(viewText)

      Using cmdCreateView As DbCommand = sqlBuilder.BuildDbCommand(True)
        Try
          DAOManager.ExecutionManager.ExecuteNonQuery(cmdCreateView)
        Catch ex As Exception
          ' Wrapped as a DataException so callers can catch view failures separately from other
          ' errors.
          Throw New DataException("Failed to create view: " & viewName _
                                  & vbNewLine & "SQL text: " & cmdCreateView.CommandText, ex)
        End Try
      End Using

    End Sub

  End Class

End Namespace
