Imports System.Runtime
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command

	Public Class LoadDatabaseRecoveryModel
		Inherits BaseCommandManager

		Public Sub New()
			InitProperties()
		End Sub
		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub
		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.new(cnx)
			InitProperties()
		End Sub
		Public Sub New(ByVal manager As IDAOManager)
			MyBase.new(manager)
			InitProperties()
		End Sub


		Private Sub InitProperties()
		End Sub

		Protected Overrides Sub AfterConnectionSet()
		End Sub
		Protected Overrides Sub DoDispose()
		End Sub

		''' <summary>
		''' Returns the server's description text unchanged. Any exception from executing the query
		''' or converting its result becomes a DataException.
		''' </summary>
		Public Function Load(ByVal databaseName As String) As String

			Dim sql As ICommandBuilder = CreateBuilder()

			' The name becomes a quoted literal with single quotes doubled, e.g. a'b gives 'a''b',
			' so the WHERE clause compares name = 'a''b'.
			Dim schemaAndtable As String = "'" & Replace(databaseName, "'", "''") & "'"

			'USE master
			'GO
			'SELECT recovery_model_desc, name
			'FROM sys.databases
			'GO
			sql.AddSelectClause()
			sql.AddRawSQLText("recovery_model_desc")
			sql.AddFromClause()
			sql.AddRawSQLText("sys.databases")
			sql.AddWhereClause()
			sql.AddRawSQLText("name = " & schemaAndtable)

			Using cmd As Common.DbCommand = sql.BuildDbCommand(True)
				Try
					Dim obj As Object = DAOManager.ExecutionManager.ExecuteScalar(cmd)
					Return obj.ToString
				Catch ex As Exception

					Throw New DataException("Error retrieving database recovery model for database: " & databaseName & vbNewLine &
											"SQL text: " & cmd.CommandText, ex)
				End Try
			End Using

		End Function

	End Class
	Public Class ChangeDatabaseRecoveryModel
        Inherits BaseCommandManager

        Public Sub New()
            InitProperties()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.new(cnx)
            InitProperties()
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.new(manager)
            InitProperties()
        End Sub


        Private Sub InitProperties()
        End Sub

        Protected Overrides Sub AfterConnectionSet()
        End Sub
        Protected Overrides Sub DoDispose()
        End Sub

        Public Sub Change(ByVal databaseName As String, ByVal recoveryModel As RecoveryModelType)

            Dim sql As ICommandBuilder = CreateBuilder()

            sql.AddRawSQLText("ALTER DATABASE [")
            ' Closing brackets are doubled so the name stays one bracketed identifier, e.g. x]y
            ' gives [x]]y].
            sql.AddRawSQLText(Replace(databaseName, "]", "]]"))
            sql.AddRawSQLText("] SET RECOVERY ")
            ' The enum member's name is written as the model keyword, so member names must be ones
            ' ALTER DATABASE accepts.
            sql.AddRawSQLText(recoveryModel.ToString)

            Using cmd As Common.DbCommand = sql.BuildDbCommand(True)
                Try
                    DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                Catch ex As Exception
                    Throw New DataException("Failed to change the recovery model for database " & databaseName & " to " & recoveryModel & vbNewLine &
                                            "SQL text: " & cmd.CommandText, ex)
                End Try
            End Using

        End Sub

    End Class
End Namespace
