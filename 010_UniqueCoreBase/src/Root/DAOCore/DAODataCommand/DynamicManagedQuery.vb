' Completes partial SQL for a DTO type and loads the rows into DTO objects. SelectAll asks
' SelectCommand for a command, runs it through the builder's execution manager, and hands the
' reader to a TransferFromReader that builds the list. SelectCommand adds a SELECT list and, when
' needed, a FROM clause in front of the builder's text. The field list, the table or view name and
' the first transfer helper are each computed once and cached on the instance, so later queries
' reuse them.
Imports System.Data.Common
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.CoreBase.DTO.Reflection
Imports Unique.CoreBase.DTO.Reflection.Utility

Namespace Root.DAOCore.DAODataCommand
	Public Class DynamicManagedQuery(Of DTOType As {IDTOBase, New})
#Region "Fields"
		Private m_lstSelect As List(Of ISelectField)

#End Region

#Region "Properties"
		''' <summary>
		''' The field list is read from the DTO type's attributes on the first call and cached.
		''' Later calls return the same list object, so a caller that changes it also changes every
		''' SELECT this instance builds afterwards.
		''' </summary>
		Public Function GetDefaultSelectList() As List(Of ISelectField)
			If (m_lstSelect Is Nothing) Then
				m_lstSelect = DTOAttributeValue.GetSelectFieldList(GetType(DTOType))
			End If
			Return m_lstSelect
		End Function
#End Region

#Region "Select Methods"
		''' <summary>
		''' The command and the reader are both disposed when this returns, so LoadAllRecords must
		''' finish reading all rows inside the Using blocks.
		''' </summary>
		Public Function SelectAll(ByVal sqlBuilder As ICommandBuilder) As List(Of DTOType)
			Using cmd As DbCommand = SelectCommand(sqlBuilder)
				Using dataReader As DbDataReader = sqlBuilder.DAOManager.ExecutionManager.ExecuteReader(cmd)
					Dim transfer As TransferFromReader(Of DTOType) = InitTransferHelper(dataReader)
					Return transfer.LoadAllRecords()
				End Using
			End Using
		End Function

		''' <summary>
		''' This only wraps the builder. No SQL is completed or executed here, unlike SelectAll.
		''' </summary>
		Public Function SelectReader(ByVal sqlBuilder As ICommandBuilder) As LoadByCriteriaReadManager(Of DTOType)
			Return New LoadByCriteriaReadManager(Of DTOType)(sqlBuilder)
		End Function
#End Region

#Region "Transfer Helper"
		Protected Property TransferHelper() As TransferFromReader(Of DTOType)
		''' <summary>
		''' The first call stores a helper built around the given reader in TransferHelper and
		''' returns it. Later calls return a Copy of that stored helper with its Reader switched to
		''' the new reader, so the stored helper keeps the reader it was built with.
		''' </summary>
		Protected Function InitTransferHelper(ByVal readData As DbDataReader) As TransferFromReader(Of DTOType)
			If (TransferHelper Is Nothing) Then
				TransferHelper = New TransferFromReader(Of DTOType)(readData)
				Return TransferHelper
			Else
				Dim transfer As TransferFromReader(Of DTOType) = TransferHelper.Copy()
				transfer.Reader = readData
				Return transfer
			End If
		End Function
#End Region

#Region "Build Complete SQL From Partial SQL"
		''' <summary>
		''' If the builder's text is "WHERE Id = 1", the result is the select clause, a line break,
		''' " FROM " plus the table name, a line break, then the where text. If the text is "FROM T
		''' WHERE ...", only the select clause is put in front. Text that already starts with SELECT
		''' is left unchanged. On any failure the command is disposed before the exception is
		''' rethrown.
		''' </summary>
		Protected Function SelectCommand(ByVal sqlBuilder As ICommandBuilder) As DbCommand
			Dim cmd As DbCommand = sqlBuilder.BuildDbCommand(True)
			Try
				Dim sql As String = cmd.CommandText
				If StartsWithSelect(sql) = False Then
					If StartsWithFrom(sql) Then
						sql = BuildSelectClause(sqlBuilder) & vbCrLf & sql
					Else
						sql = BuildSelectClause(sqlBuilder) & vbCrLf & BuildFromClause() & vbCrLf & sql
					End If
					cmd.CommandText = sql
				End If
			Catch ex As Exception
				Unique.Utilities.ObjectHelper.DisposeExistingObject(cmd)
				cmd = Nothing
				Throw
			End Try
			Return cmd
		End Function

		Private m_tableName As String
		Private m_hasTableName As Boolean
		''' <summary>
		''' m_hasTableName is kept separately because a Nothing result from TryGetTableOrViewName is
		''' also cached. The lookup therefore runs at most once per instance.
		''' </summary>
		Public ReadOnly Property TableOrViewName() As String
			Get
				If m_hasTableName = False Then
					m_tableName = Unique.CoreBase.DTO.Reflection.Utility.DTOAttributeValue.TryGetTableOrViewName(GetType(DTOType))
					m_hasTableName = True
				End If
				Return m_tableName
			End Get
		End Property

		''' <summary>
		''' There are three cases. A non-empty field list is rendered through a new command builder
		''' from the provider's DAO manager. With no fields, the clause is the table-qualified star
		''' if a name is known, and a plain star otherwise.
		''' </summary>
		Private Function BuildSelectClause(ByVal provider As IDAOProvider) As String
			Dim lstSelect As List(Of ISelectField) = GetDefaultSelectList()
			If lstSelect.Any Then
				Dim sql As ICommandBuilder = provider.DAOManager.CreateCommandBuilder()
				sql.AddSelectClauseWithFieldList(lstSelect, False)
				Return sql.ToString()
			ElseIf Not String.IsNullOrEmpty(TableOrViewName) Then
				Return "SELECT " & TableOrViewName & ".* "
			Else
				Return "SELECT * "
			End If
		End Function

		Private Function BuildFromClause() As String
			Return " FROM " & TableOrViewName
		End Function

		Private Function StartsWithSelect(ByVal commandText As String) As Boolean
			Return StartsWithKeyword(commandText, "SELECT")
		End Function

		Private Function StartsWithFrom(ByVal commandText As String) As Boolean
			Return StartsWithKeyword(commandText, "FROM")
		End Function

		''' <summary>
		''' The match ignores case, and whitespace may come before the keyword. "  select a" finds
		''' the keyword at index 2, both characters before it are whitespace, so the result is True.
		''' "xSELECT" finds it at index 1, and 'x' is not whitespace, so the result is False. Only
		''' the first occurrence of the keyword is examined.
		''' </summary>
		Private Function StartsWithKeyword(ByVal commandText As String, ByVal keyword As String) As Boolean
			Dim index As Integer = commandText.IndexOf(keyword, 0, StringComparison.OrdinalIgnoreCase)
			If index = 0 Then
				Return True
			ElseIf index = -1 Then
				Return False
			Else
				'check that only spaces come before it
				Dim startCharacters As Char() = commandText.ToCharArray(0, index)
				For i As Integer = 0 To startCharacters.Length - 1 Step 1
					If Not Char.IsWhiteSpace(startCharacters(i)) Then
						Return False
					End If
				Next
				Return True
			End If
		End Function
#End Region

#Region "Private Methods"
		''' <summary>
		''' The builder comes from a new general DAO manager created with a Nothing argument.
		''' Callers can pass it to SelectAll or SelectReader.
		''' </summary>
		Public Function NewSqlBuilder() As ICommandBuilder
			Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
			Return daoManager.CreateCommandBuilder()
		End Function

#End Region

	End Class
End Namespace
