' Reads and changes the data files of SQL Server filegroups through the sys.filegroups and
' sys.database_files catalog views, joined on data_space_id. Two internal query commands count a
' group's files and average their sizes, and GetExistingDataFiles lists each file with its group.
' CreateFileGroup adds the group, then files numbered 1 through TotalFiles, then optionally marks
' it default; AddMissingFiles uses the file count to add only the numbers beyond those already
' present. Both writer classes build their helper commands with their own arguments, re-point them
' at each new connection in AfterConnectionSet and dispose them in DoDispose.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command

	Friend Class GetFileCountInGroup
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


		''' <summary>
		''' Counts rows of sys.database_files joined to the filegroup whose name matches
		''' filegroup.Name; an empty group, or a name with no group, yields a count of 0 because
		''' COUNT over no rows is 0.
		''' </summary>
		Public Function GetCount(ByVal filegroup As Component.FileGroup) As Integer

			Dim sb As ICommandBuilder = CreateBuilder

			sb.AddSelectClause()
			sb.AddAggregateField("sys.database_files.data_space_id", Utilities.SQLAggregateFunction.Count, "data_space_id", False, False)
			sb.AddFromClause()
			sb.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin("sys.filegroups", "data_space_id", "sys.database_files", "data_space_id", True, Nothing, False))
			sb.AddWhereClause()
			sb.AddSQLExpression("sys.filegroups.name", "=", filegroup.Name, DbType.String)

			Using cmd As Data.Common.DbCommand = sb.BuildDbCommand(True)
				Try
					Dim val As Object = DAOManager.ExecutionManager.ExecuteScalar(cmd)
					' A null or non-numeric scalar falls back to 0 rather than throwing.
					Return ConvHelper.TryInteger(val, 0)
				Catch ex As Exception
					Throw New Data.DataException("Failed to retrieve file count in filegroup: " & filegroup.Name & ControlChars.CrLf & "Query String: " & cmd.CommandText, ex)
				End Try
			End Using

		End Function


	End Class


	Friend Class GetAverageFileSizeInGroup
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

		'SELECT AVG((size*8)) AS AVGSize FROM sys.filegroups 
		'INNER JOIN sys.database_files 
		'	ON sys.filegroups.data_space_id = sys.database_files.data_space_id 
		'Where sys.filegroups.name = @filegroupname 

		Public Function GetFileSize(ByVal filegroup As Component.FileGroup) As Integer

			' size in sys.database_files is in 8 KB pages, so size*8 gives kilobytes before
			' averaging; e.g. files of 256 and 512 pages give 2048 and 4096 KB, an average of
			' 3072.
			Dim sb As ICommandBuilder = CreateBuilder

			sb.AddSelectClause()

			sb.AddFieldAsNewName("AVG((size*8))", "AVGSize")
			sb.AddFromClause()
			sb.AddInnerJoin("sys.filegroups", "data_space_id", "sys.database_files", "data_space_id", True, Nothing, False)
			sb.AddWhereClause()
			sb.AddSQLExpression("sys.filegroups.name", "=", filegroup.Name, DbType.String)

			Using cmd As Data.Common.DbCommand = sb.BuildDbCommand(True)
				Try
					Dim val As Object = DAOManager.ExecutionManager.ExecuteScalar(cmd)
					' AVG over no rows is NULL in SQL, so a group with no files comes back as 0
					' through this fallback.
					Return ConvHelper.TryInteger(val, 0)
				Catch ex As Exception
					Throw New Data.DataException("Failed to retrieve average file size in filegroup: " & filegroup.Name & ControlChars.CrLf & "Query String: " & cmd.CommandText, ex)
				End Try
			End Using

		End Function
	End Class


	Public Class GetExistingDataFiles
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


		''' <summary>
		''' Returns one DatabaseFile per row of sys.database_files that has a matching filegroup;
		''' the inner join drops the rest, and the list is empty when nothing matches.
		''' </summary>
		Public Function GetFiles() As List(Of Component.DatabaseFile)


			Dim lst As New List(Of Component.DatabaseFile)
			Dim sb As ICommandBuilder = CreateBuilder
			Dim dr As Data.Common.DbDataReader = Nothing
			Dim ordFileGroupName, ordFileName, ordFileSize, ordphysicalName As Integer

			' SELECT sys.filegroups.name AS FileGroupName, sys.database_files.name AS FileName, growth, physical_name FROM sys.filegroups
			'		INNER JOIN sys.database_files ON sys.filegroups.data_space_id = sys.database_files.data_space_id
			sb.AddSelectClause()
			sb.AddFieldAsNewName("sys.filegroups.name", "FileGroupName")
			sb.AddCommaToSQLText()
			sb.AddFieldAsNewName("sys.database_files.name", "FileName")
			sb.AddCommaToSQLText()
			sb.AddRawSQLText("growth")
			sb.AddCommaToSQLText()
			sb.AddRawSQLText("physical_name")
			sb.AddFromClause()
			sb.AddInnerJoin("sys.filegroups", "data_space_id", "sys.database_files", "data_space_id", True, Nothing, False)
			' The command is disposed in Finally rather than by Using, so the Catch can still read
			' its CommandText for the error message.
			Dim cmd As Data.Common.DbCommand = sb.BuildDbCommand(True)
			Try
				dr = DAOManager.ExecutionManager.ExecuteReader(cmd)
				ordFileGroupName = dr.GetOrdinal("FileGroupName")
				ordFileName = dr.GetOrdinal("FileName")
				ordFileSize = dr.GetOrdinal("growth")
				ordphysicalName = dr.GetOrdinal("physical_name")

				Dim oDbFile As Component.DatabaseFile
				While dr.Read
					oDbFile = New Component.DatabaseFile

					oDbFile.FileGroupName = dr.GetString(ordFileGroupName)
					oDbFile.Name = dr.GetString(ordFileName)
					' growth goes through TryInteger with a fallback of 0, so a null or unexpected
					' value becomes 0 instead of throwing; e.g. growth 128 gives AutoGrowthSetting
					' 1024.
					Dim s As Integer = ConvHelper.TryInteger(dr.GetValue(ordFileSize), 0)
					' x 8 kb = the actaual size in KB of each file.
					oDbFile.AutoGrowthSetting = s * 8
					oDbFile.PhysicalName = dr.GetString(ordphysicalName)


					lst.Add(oDbFile)
				End While

				' The reader is closed before returning, and the Finally block closes it again on
				' every path, including failures.
				dr.Close()
				Return lst

			Catch ex As Exception
				Throw New Data.DataException("Failed to retrieve list of files database" & ControlChars.CrLf & "Query String: " & cmd.CommandText, ex)

			Finally
				If dr IsNot Nothing Then
					dr.Close()
				End If
				If cmd IsNot Nothing Then
					cmd.Dispose()
				End If
			End Try


		End Function

	End Class


	Public Class CreateFileGroup
		Inherits BaseCommandManager

		''' <summary>
		''' File-adding command owned by this instance; it shares this instance's arguments and is
		''' kept on the same connection.
		''' </summary>
		Private m_cmdAddFileToGroup As AddFileToGroup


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
			m_cmdAddFileToGroup = New AddFileToGroup(BaseDataCommandArgs)
		End Sub


		Protected Overrides Sub AfterConnectionSet()
			m_cmdAddFileToGroup.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			ObjectHelper.DisposeExistingObject(m_cmdAddFileToGroup)
		End Sub

#End Region


		''' <summary>
		''' The order is required: the filegroup is created first, files are added to it next, and
		''' it is made the default last. Each file is requested at 2048 KB.
		''' </summary>
		Public Sub Create(ByVal filegroup As Component.FileGroup, ByVal databaseName As String, ByVal filegroupPath As String)
			AddFileGroup(filegroup, databaseName)
			Dim ct As Byte = filegroup.TotalFiles
			' Files are numbered from 1; for TotalFiles 3 the calls use numbers 1, 2 and 3, and
			' TotalFiles 0 adds no files.
			For i As Byte = 1 To ct
				m_cmdAddFileToGroup.AddFile(filegroup, i, databaseName, filegroupPath, 2048)
			Next

			If filegroup.IsDefaultGroup Then MakeTheDefaultFileGroup(filegroup, databaseName)

		End Sub


		''' <summary>
		''' Issues ALTER DATABASE [db] ADD FILEGROUP [name]; both names pass through QuoteIdentifier
		''' because identifiers in DDL cannot be sent as parameters.
		''' </summary>
		Private Sub AddFileGroup(ByVal filegroup As Component.FileGroup, ByVal databaseName As String)

			Dim sb As ICommandBuilder = CreateBuilder
			sb.AddRawSQLText("ALTER DATABASE ")
			sb.AddRawSQLText(QuoteIdentifier(databaseName))
			sb.AddRawSQLText(" ADD FILEGROUP ")
			sb.AddRawSQLText(QuoteIdentifier(filegroup.Name))

			Using cmd As Data.Common.DbCommand = sb.BuildDbCommand(True)
				Try
					DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
				Catch ex As Exception
					Throw New Data.DataException("Failed to create filegroup, " & filegroup.Name & ControlChars.CrLf & "Query String: " & cmd.CommandText, ex)
				End Try
			End Using
		End Sub


		''' <summary>
		''' Issues ALTER DATABASE [db] MODIFY FILEGROUP [name] DEFAULT, so new objects land in this
		''' group when no filegroup is named for them.
		''' </summary>
		Private Sub MakeTheDefaultFileGroup(ByVal filegroup As Component.FileGroup, ByVal databaseName As String)

			Dim sb As ICommandBuilder = CreateBuilder
			sb.AddRawSQLText("ALTER DATABASE ")
			sb.AddRawSQLText(QuoteIdentifier(databaseName))
			sb.AddRawSQLText(" MODIFY FILEGROUP ")
			sb.AddRawSQLText(QuoteIdentifier(filegroup.Name))
			sb.AddRawSQLText(" DEFAULT")

			Using cmd As Data.Common.DbCommand = sb.BuildDbCommand(True)
				Try
					DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
				Catch ex As Exception
					Throw New Data.DataException("Failed to make filegroup " & filegroup.Name & " the default group" & ControlChars.CrLf & "Query String: " & cmd.CommandText, ex)
				End Try
			End Using
		End Sub

		''' <summary>
		''' Wraps a name in square brackets and doubles any closing bracket inside it, so a]b
		''' becomes [a]]b] and cannot end the identifier early.
		''' </summary>
		Private Function QuoteIdentifier(ByVal name As String) As String
			Return "[" & If(name, String.Empty).Replace("]", "]]") & "]"
		End Function

	End Class


	Public Class AddMissingFiles
		Inherits BaseCommandManager

		''' <summary>
		''' Helper commands owned by this instance; AfterConnectionSet keeps both on this instance's
		''' connection and DoDispose releases them.
		''' </summary>
		Private m_cmdGetFileCoutInGroup As GetFileCountInGroup
		Private m_cmdAddFileToGroup As AddFileToGroup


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
			m_cmdAddFileToGroup = New AddFileToGroup(BaseDataCommandArgs)
		End Sub


		Protected Overrides Sub AfterConnectionSet()
			m_cmdGetFileCoutInGroup.ConnectionManager = ConnectionManager
			m_cmdAddFileToGroup.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			ObjectHelper.DisposeExistingObject(m_cmdGetFileCoutInGroup)
			ObjectHelper.DisposeExistingObject(m_cmdAddFileToGroup)
		End Sub

#End Region


		''' <summary>
		''' Numbering continues after the current count, so existing files are taken to hold numbers
		''' 1 through that count. With 2 existing files and TotalFiles 5, files 3, 4 and 5 are added
		''' at fileSizeInKB each; when the count already reaches TotalFiles, the start exceeds the
		''' end and nothing is added.
		''' </summary>
		Public Sub AddFiles(ByVal filegroup As Component.FileGroup, ByVal databaseName As String, ByVal filegroupPath As String, Optional ByVal fileSizeInKB As Integer = 2048)

			Dim stfilenum As Byte = m_cmdGetFileCoutInGroup.GetCount(filegroup) + 1

			Dim lastExpectedFileNumber As Byte = filegroup.TotalFiles
			For i As Byte = stfilenum To lastExpectedFileNumber
				m_cmdAddFileToGroup.AddFile(filegroup, i, databaseName, filegroupPath, fileSizeInKB)
			Next

		End Sub

	End Class

End Namespace
