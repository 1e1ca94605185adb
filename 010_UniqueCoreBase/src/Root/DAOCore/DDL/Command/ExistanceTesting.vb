' Answers yes/no questions about the server before DDL runs: whether a path exists on the server's
' file system, whether a named filegroup exists in the current database, and whether a filegroup
' holds fewer data files than it is configured for. Each class reaches the database through the
' base command manager's DAOManager. IsMissingFiles owns a GetFileCountInGroup helper, builds it
' with the same arguments, and re-points it at its own connection whenever one is set, so the
' count query runs on the connection the caller chose.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Root.DAOCore.DDL.Command
	Public Class DirectoryObjectExists
		Inherits BaseCommandManager

#Region "Constructors"

		Public Sub New()
			MyBase.New()
			InitProperties()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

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

#End Region

#Region "Data Body"

		''' <summary>
		''' Runs xp_fileexist and reads one flag column from its result row; isDirectoryOnly picks
		''' the column, so with the default True a path that exists as a plain file returns False.
		''' </summary>
		Public Function Exists(filePath As String, Optional ByVal isDirectoryOnly As Boolean = True) As Boolean

			Dim builder As ICommandBuilder = CreateBuilder
			builder.AddRawSQLText("exec master.dbo.xp_fileexist '")
			' Nothing becomes an empty path, and single quotes are doubled so a path such as
			' O'Brien stays inside the SQL string literal.
			builder.AddRawSQLText(If(filePath, String.Empty).Replace("'", "''"))
			builder.AddRawSQLText("'")

			Dim rdr As Data.Common.DbDataReader = Nothing
			Dim ordFileDirectory As Integer
			Dim result As Byte

			Using cmd As Data.Common.DbCommand = builder.BuildDbCommand(True)

				Try
					rdr = DAOManager.ExecutionManager.ExecuteReader(cmd)
					If isDirectoryOnly Then
						ordFileDirectory = rdr.GetOrdinal("File is a Directory")
					Else
						ordFileDirectory = rdr.GetOrdinal("File Exists")
					End If

					' Only the first row is read; a byte of 1 in the chosen column gives True and
					' any other value gives False.
					rdr.Read()
					result = rdr.GetByte(ordFileDirectory)
					If result = 1 Then Return True Else Return False

				Catch ex As Exception
					' Any failure, including a column name the reader does not have, is rewrapped
					' with the SQL text attached.
					Throw New Data.DataException("Error checking if directory exists." & ControlChars.CrLf & "SQL Text: " & cmd.CommandText, ex)
				Finally
					If rdr IsNot Nothing Then rdr.Close()
				End Try

			End Using

		End Function

#End Region

	End Class

	Public Class FileGroupExists
		Inherits BaseCommand


#Region "Constructors"

		Public Sub New()
			MyBase.New()
			InitProperties()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

		Private Sub InitProperties()
			InitCommand()
		End Sub

#End Region


		Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
			sqlBuilder.AddSelectClause()
			sqlBuilder.AddRawSQLText("name")
			sqlBuilder.AddFromClause()
			sqlBuilder.AddRawSQLText("sys.filegroups")
			sqlBuilder.AddWhereClause()
			sqlBuilder.AddSQLExpression("name", "=", String.Empty, DbType.String)
		End Sub

		Public Function Exists(ByVal filegroupname As String) As Boolean

			' The prepared command is reused on every call, so only the parameter value changes
			' between checks.
			m_dbCommand.Parameters(0).Value = filegroupname
			Dim val As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
			' The result depends on the scalar being Nothing when no filegroup row matches; any
			' returned name means the group exists.
			Return val IsNot Nothing
		End Function

	End Class


	Public Class IsMissingFiles
		Inherits BaseCommandManager

		''' <summary>
		''' Count helper owned by this instance: AfterConnectionSet keeps it on this instance's
		''' connection and DoDispose releases it.
		''' </summary>
		Private m_cmdGetFileCoutInGroup As GetFileCountInGroup

#Region "Constructors"

		Public Sub New()
			MyBase.New()
			InitProperties()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

		Private Sub InitProperties()
			m_cmdGetFileCoutInGroup = New GetFileCountInGroup(BaseDataCommandArgs)
		End Sub

		Protected Overrides Sub AfterConnectionSet()
			m_cmdGetFileCoutInGroup.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdGetFileCoutInGroup)
		End Sub

#End Region

		''' <summary>
		''' True when the database has fewer files for the group than TotalFiles; e.g. 2 files found
		''' with TotalFiles 4 gives True, while 4 or more gives False.
		''' </summary>
		Public Function IsMissing(ByVal filegroup As Component.FileGroup) As Boolean
			Dim c As Integer = m_cmdGetFileCoutInGroup.GetCount(filegroup)
			Return c < filegroup.TotalFiles
		End Function

	End Class

End Namespace
