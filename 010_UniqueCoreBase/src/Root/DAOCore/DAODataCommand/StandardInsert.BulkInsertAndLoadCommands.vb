Imports System.Data.Common
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.DTO.Reflection.Utility
Imports Unique.CoreBase.DTO.Reflection.Utility.DTOAttributeValue
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.Search

Namespace Root.DAOCore.DAODataCommand

  ''' <summary>
  ''' Provide an automated way to bulk insert objects
  ''' </summary>
  ''' <remarks>
  ''' <code>
  ''' Create a dataTable named [TableOrViewName]
  ''' Add a column based on each column in the table
  ''' Create a new collection for each dto property
  ''' </code>
  ''' </remarks>
  Public Class StandardBulkInsert(Of DTOType As {IDTOBase, New})
    Inherits DisposableBase

    ''' <summary>
    ''' Builds the DataTable template once per instance from the DTO's attributes. Every buffer is
    ''' an empty clone of it.
    ''' </summary>
    Sub New()
      GetFieldList()
    End Sub

    Private Sub GetFieldList()
      Dim Type As Type = GetType(DTOType)
      Dim newTableName As String = DTOAttributeValue.GetTableOrViewName(Type)
      Dim lstColumns As List(Of ColumnInfo) = DTOAttributeValue.GetColumnList(Type)

      m_dtTemplate = New DataTable(newTableName)
      m_dictColumns = New Dictionary(Of Integer, ColumnInfo)

      ' pos counts only the kept columns, so each dictionary key equals that column's ordinal in
      ' the DataTable. For example, with columns A, B (NotUpdateable) and C, the keys are 0 for A
      ' and 1 for C.
      Dim pos As Integer = 0
      For Each column As ColumnInfo In lstColumns

        ' NotUpdateable columns are left out of both the table and the map, so they are never
        ' written by the bulk copy.
        If column.NotUpdateable Then
          Continue For
        End If

        m_dictColumns.Add(pos, column)

        Dim propType As Type = column.PropertyInfo.PropertyType
        Dim underlyingType As Type = Nullable.GetUnderlyingType(propType)

        Dim columnToAdd As New DataColumn(column.ColumnName, If(underlyingType, propType))

        ' DataColumn does not accept Nullable(Of T), so the column takes the underlying type and
        ' allows DBNull instead.
        If underlyingType IsNot Nothing Then
          columnToAdd.DataType = underlyingType
          columnToAdd.AllowDBNull = True
        ElseIf propType Is GetType(String) Then
          columnToAdd.AllowDBNull = True
        End If

        m_dtTemplate.Columns.Add(columnToAdd)
        pos += 1
      Next

      ' Creates the first empty buffer so AddToBuffer can be called straight after construction.
      ResetBuffer()

    End Sub

    ''' <summary>
    ''' The key is the column ordinal in m_dtTemplate and in m_dtCopy, and AddToBuffer writes cells
    ''' by that ordinal.
    ''' </summary>
    Dim m_dictColumns As Dictionary(Of Integer, ColumnInfo)

    ''' <summary>
    ''' The template never holds rows; m_dtCopy holds the rows waiting to be sent.
    ''' </summary>
    Private m_dtTemplate As DataTable
    Private m_dtCopy As DataTable

    Private Function CreateCommand(ByVal sqlBuilder As IInsertCommandBuilder) As DbCommand
      Return sqlBuilder.BuildDbCommand(True)
    End Function

    Protected Overrides Sub DoDispose()
      ObjectHelper.DestroyObject(m_dtCopy)
      ObjectHelper.DestroyObject(m_dtTemplate)
    End Sub

    ''' <summary>
    ''' Copies every mapped property into a new row. The buffer is written automatically once it
    ''' holds BufferSize rows.
    ''' </summary>
    Sub AddToBuffer(ByVal newDTO As DTOType)

      Dim newRow As DataRow = m_dtCopy.NewRow

      For Each colInfo As KeyValuePair(Of Integer, ColumnInfo) In m_dictColumns

        Dim val As Object
        val = colInfo.Value.PropertyInfo.GetValue(newDTO, Nothing)
        ' A Nothing property leaves the cell at its initial value. The template sets no
        ' DefaultValue, so that value is DBNull.
        If val Is Nothing Then
          Continue For
        End If
        newRow(colInfo.Key) = val
      Next
      m_dtCopy.Rows.Add(newRow)

      ' The check runs after the row is added. With the default of 5000, the 5000th call writes
      ' the batch and starts a fresh buffer. A BufferSize of 1 or less writes on every call.
      If m_dtCopy.Rows.Count >= BufferSize Then
        FinalizeInsert()
      End If

    End Sub

    Sub ResetBuffer()
      ' Clone copies the columns and table name but no rows, so the next batch starts empty and
      ' keeps the destination name.
      m_dtCopy = m_dtTemplate.Clone()
    End Sub

    Property BufferSize As Integer = mc_DefaultBufferSize
    Public Const mc_DefaultBufferSize As Integer = 5000

    ''' <summary>
    ''' Call this after the last AddToBuffer to send the remaining rows. DoDispose only destroys the
    ''' tables and does not write them.
    ''' </summary>
    Sub FinalizeInsert()
      ' An empty buffer returns before any connection is requested.
      If m_dtCopy.Rows.Count = 0 Then
        Exit Sub
      End If
      ' Each batch gets a connection manager created with OpenConnection, disposed as soon as the
      ' batch is written.
      Using m_cnx As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenConnection, Nothing)
        Using m_bulkCopy As SqlClient.SqlBulkCopy = m_cnx.CreateBulkCopyManager
          m_bulkCopy.DestinationTableName = m_dtCopy.TableName
          For Each col As DataColumn In m_dtCopy.Columns
            ' Maps each column by ordinal to its column name. The server columns are then matched
            ' by name instead of SqlBulkCopy's default mapping by position.
            m_bulkCopy.ColumnMappings.Add(col.Ordinal, col.ColumnName)
          Next
          m_bulkCopy.WriteToServer(m_dtCopy)
        End Using
      End Using
      ' Reached only after WriteToServer returns. If it throws, the rows stay buffered and the
      ' next flush sends them again.
      ResetBuffer()
    End Sub

    ''' <summary>
    ''' Create a new DTO
    ''' </summary>
    ''' <remarks>
    ''' It is up to the receiving code to correctly populate the DTO
    ''' </remarks>
    Public Function NewDTO() As DTOType
      Return New DTOType
    End Function

  End Class

  Friend Class DTOReader(Of DTOType As {IDTOBase, New})
    Implements IDataReader

    ' The reader would load all records for a single business object.

    Sub New()
      DAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
      InitSchema()
    End Sub

    Dim DAOManager As IDAOManager

    Protected Function GetTableOrViewName() As String
      Return DTOAttributeValue.GetTableOrViewName(GetType(DTOType))
    End Function

    Private Property LstColumns As List(Of ColumnInfo)

    Private Property DictColumns As Dictionary(Of String, ColumnInfo)

    Private Sub InitSchema()

      Dim dtFill As DataTable = DAOManager.FillManager.FillSchema(GetTableOrViewName(), False)
      LstColumns = DTOAttributeValue.GetColumnList(GetType(DTOType))
      DictColumns = New Dictionary(Of String, ColumnInfo)

      'load schema
      Dim dtSchemaTable As New DataTable("Schema")

      For Each ColumnSpec As ColumnInfo In LstColumns
        If ColumnSpec.NotUpdateable Then
          Continue For
        End If
        DictColumns.Add(ColumnSpec.ColumnName, ColumnSpec)
        Dim dcSchema As New DataColumn(ColumnSpec.ColumnName, ColumnSpec.PropertyInfo.PropertyType)
      Next

    End Sub

    Public Property LstResults As List(Of DTOType)
      Get
        Return m_LstResults
      End Get
      Set(value As List(Of DTOType))
        m_LstResults = value
        ' Setting a new list restarts enumeration at its first item.
        Iterator = m_LstResults.GetEnumerator
      End Set
    End Property

    Private m_LstResults As List(Of DTOType)
    Private Property Iterator As IEnumerator(Of DTOType)

    Public Sub Close() Implements IDataReader.Close
    End Sub

    Public ReadOnly Property Depth() As Integer Implements System.Data.IDataReader.Depth
      Get
      End Get
    End Property

    Private Property DtSchema As DataTable

    Public Function GetSchemaTable() As DataTable Implements System.Data.IDataReader.GetSchemaTable
      Return Nothing
    End Function

    Public ReadOnly Property IsClosed() As Boolean Implements System.Data.IDataReader.IsClosed
      Get
      End Get
    End Property

    Public Function NextResult() As Boolean Implements System.Data.IDataReader.NextResult
      Return Read()
    End Function

    Public Function Read() As Boolean Implements System.Data.IDataReader.Read
      If Not Iterator.MoveNext Then
        DisposeIterator()
      End If
    End Function

    Public ReadOnly Property RecordsAffected() As Integer Implements System.Data.IDataReader.RecordsAffected
      Get
        Return -1
      End Get
    End Property

    Public ReadOnly Property FieldCount() As Integer Implements System.Data.IDataReader.FieldCount
      Get
      End Get
    End Property

    Public Function GetBoolean(ByVal I As Integer) As Boolean Implements System.Data.IDataReader.GetBoolean
    End Function

    Public Function GetByte(ByVal I As Integer) As Byte Implements System.Data.IDataReader.GetByte
    End Function

    Public Function GetBytes(ByVal I As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataReader.GetBytes
    End Function

    Public Function GetChar(ByVal I As Integer) As Char Implements System.Data.IDataReader.GetChar
    End Function

    Public Function GetChars(ByVal I As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements System.Data.IDataReader.GetChars
    End Function

    Public Function GetData(ByVal I As Integer) As System.Data.IDataReader Implements System.Data.IDataReader.GetData
    End Function

    Public Function GetDataTypeName(ByVal I As Integer) As String Implements System.Data.IDataReader.GetDataTypeName
    End Function

    Public Function GetDateTime(ByVal I As Integer) As System.DateTime Implements System.Data.IDataReader.GetDateTime
    End Function

    Public Function GetDecimal(ByVal I As Integer) As Decimal Implements System.Data.IDataReader.GetDecimal
    End Function

    Public Function GetDouble(ByVal I As Integer) As Double Implements System.Data.IDataReader.GetDouble
    End Function

    Public Function GetFieldType(ByVal I As Integer) As System.Type Implements System.Data.IDataReader.GetFieldType
    End Function

    Public Function GetFloat(ByVal I As Integer) As Single Implements System.Data.IDataReader.GetFloat
    End Function

    Public Function GetGuid(ByVal I As Integer) As System.Guid Implements System.Data.IDataReader.GetGuid
    End Function

    Public Function GetInt16(ByVal I As Integer) As System.Int16 Implements System.Data.IDataReader.GetInt16
    End Function

    Public Function GetInt32(ByVal I As Integer) As Integer Implements System.Data.IDataReader.GetInt32
    End Function

    Public Function GetInt64(ByVal I As Integer) As Long Implements System.Data.IDataReader.GetInt64
    End Function

    Public Function GetName(ByVal I As Integer) As String Implements System.Data.IDataReader.GetName
    End Function

    Public Function GetOrdinal(ByVal name As String) As Integer Implements System.Data.IDataReader.GetOrdinal
    End Function

    Public Function GetString(ByVal I As Integer) As String Implements System.Data.IDataReader.GetString
    End Function

    Public Function GetValue(ByVal I As Integer) As Object Implements System.Data.IDataReader.GetValue
    End Function

    Public Function GetValues(ByVal values() As Object) As Integer Implements System.Data.IDataReader.GetValues
    End Function

    Public Function IsDBNull(ByVal I As Integer) As Boolean Implements System.Data.IDataReader.IsDBNull
    End Function

    Default Public ReadOnly Property Item(ByVal I As Integer) As Object Implements System.Data.IDataReader.Item
      Get
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal name As String) As Object Implements System.Data.IDataReader.Item
      Get
      End Get
    End Property

#Region " IDisposable Support "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
        If disposing Then
          DisposeIterator()
        End If
      End If
      Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Clears the reference, so a second call (Read reaching the end, then Dispose) does nothing.
    ''' </summary>
    Private Sub DisposeIterator()
      If Iterator Is Nothing Then
        Exit Sub
      End If
      Iterator.Dispose()
      Iterator = Nothing
    End Sub

  End Class

  ''' <summary>
  ''' Query shape: the select list, the table or view, optional NOLOCK, the search group as the
  ''' WHERE clause, then the sort list.
  ''' </summary>
  Public Class StandardLoadByCriteria(Of DTOType As {IDTOBase, New})
    Inherits BaseManagedQuery(Of DTOType)

    Private Const mc_defaultPageSize As UShort = 50

    Public Sub New()
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
    End Sub

    Public Sub New(ByVal cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
    End Sub

    Public Sub New(ByVal manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
    End Sub

    Protected Overrides Sub InitProperties()
      MyBase.InitProperties()
      InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

      sqlBuilder.AddSelectClauseWithFieldList(QueryInfo.SelectClauseDefaultList, False)
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName())

      If QueryInfo.UseNoLock Then
        sqlBuilder.AddNoLock()
      End If

      ' KwWhere because this is the first condition. With an empty search group there is no WHERE
      ' at all, and every row is returned.
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Keyword.KwWhere)

      sqlBuilder.AddOrderByFromSortList(QueryInfo.OrderByDefaultList)
    End Sub

#Region " Public Methods "

    ''' <summary>
    ''' Load all records with an ExecuteReader
    ''' </summary>
    ''' <returns>
    ''' List of DTO
    ''' </returns>
    ''' <remarks>
    '''   When used on a table with a lot of records, this will
    '''     return a lot of data and use a lot of memory which may
    '''     cause problems in the presentation layer
    ''' </remarks>
    Public Function LoadAll() As List(Of DTOType)
      Return BaseLoadAll()
    End Function

#Region " TryLoadFirst "

    ''' <summary>
    ''' Force load the first record
    ''' </summary>
    ''' <returns>Not Nothing</returns>
    ''' <exception cref="ExpectedDataNotFoundException">Thrown when there are no more records to read</exception>
    ''' <remarks>
    '''   Based on the sort order, force load the first of the retrieved records
    '''     Otherwise throw an exception
    ''' </remarks>
    Public Function ForceLoadFirst() As DTOType
      ' Takes the first row in sort order. Extra rows are not an error here, unlike in
      ' ForceLoadOneExpected.
      Dim myDTO As DTOType = Nothing
      If TryLoadFirst(myDTO) Then
        Return myDTO
      Else
        Throw New ExpectedDataNotFoundException(GetType(DTOType))
      End If
    End Function

    ''' <summary>
    ''' Exactly one row is required. None throws ExpectedDataNotFoundException, and a second row
    ''' throws TooMuchDataException. Using closes the reader on both paths.
    ''' </summary>
    Public Function ForceLoadOneExpected() As DTOType
      Dim myDTO As DTOType = Nothing
      Using reader As DbDataReader = ExecuteReader()
        If Not reader.Read Then
          Throw New ExpectedDataNotFoundException(GetType(DTOType))
        End If
        ' Binds the transfer helper to this reader, which is already on its first row, before
        ' LoadCurrent maps that row.
        InitTransferHelper(reader)
        myDTO = TransferHelper.LoadCurrent()
        If reader.Read Then
          Throw New TooMuchDataException(GetType(DTOType))
        End If
      End Using
      Return myDTO
    End Function

    ''' <summary>
    ''' Try to load the first record
    ''' </summary>
    ''' <returns>Possibly Nothing</returns>
    ''' <remarks>
    '''   Based on the sort order, load the first of the retrieved records
    '''   Return Nothing if no records are found
    ''' </remarks>
    Public Function TryLoadFirst() As DTOType
      Return MyBase.TryLoadFirst()
    End Function

    Public Function TryLoadFirst(ByRef dtoToLoad As DTOType) As Boolean
      Return MyBase.TryLoadFirst(dtoToLoad)
    End Function

#End Region

#Region " Reader Method "

    ''' <summary>
    ''' Load records based on a search command but return an active reader
    ''' </summary>
    ''' <returns>
    ''' This method returns a reader, which means the connection remains open.
    ''' Therefore, you MUST make sure the reader is closed as soon as possile
    ''' </returns>
    ''' <remarks>
    '''   This method is the only way to fully control the loading of
    '''     great quantities of data without using too much in-memory
    '''     resources
    '''   When using this method, you must:
    '''     - Use the DBOunique.isp_StartSearchNoExecute
    '''     + You must add to that SP the proper filters
    '''     + You must add the transaction if necessary
    '''     - Use the LoadReadManager in the calling routine
    '''     - Close the reader by "usung" the LoadReadManager 
    ''' </remarks>
    Public Function LoadReadManager() As LoadByCriteriaReadManager(Of DTOType)
      ' The caller owns the returned manager. The reader and its connection stay open until the
      ' manager is disposed.
      Return New LoadByCriteriaReadManager(Of DTOType)(ExecuteReader())
    End Function

#End Region

#Region " FillTable "

    ''' <summary>
    ''' Perform a LoadSearchCriteria and return the result as a datatable
    ''' </summary>
    ''' <returns>
    ''' Datatable containing everything LoadSearchCriteria would normally return
    ''' </returns>
    ''' <remarks>
    '''   Lazy man's way of using "LoadresultsAsTable instead of LoadSearchCriteria
    '''   Rather inefficient if used on "empty" search plan
    ''' </remarks>
    Public Function FillTableAll(ByVal Optional alsoFillSchema As Boolean = False, ByVal Optional removeConstrants As Boolean = False) As DataTable
      Return FillTable(alsoFillSchema, removeConstrants)
    End Function

#End Region

#End Region

  End Class

  ''' <summary>
  ''' Wraps an open reader for row-by-row loading. Dispose closes the reader and, when the builder
  ''' overload was used, the command too.
  ''' </summary>
  Public Class LoadByCriteriaReadManager(Of DTOType As {IDTOBase, New})
    Inherits DisposableBase

    Public Sub New(ByVal p_reader As DbDataReader)
      Try
        m_reader = p_reader
        TransferManager = New TransferFromReader(Of DTOType)(m_reader)
      Catch ex As Exception
        ' The caller never receives an instance when the constructor throws, so whatever was
        ' acquired is released here before rethrowing.
        DoDispose()
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Using Builder
    ''' </summary>
    Public Sub New(ByVal sqlBuilder As ICommandBuilder)
      Try
        ' This overload owns the command it builds. The reader overload leaves m_dbCommand as
        ' Nothing, and its dispose step then does nothing.
        m_dbCommand = sqlBuilder.BuildDbCommand(True)
        m_reader = DAOFactory.ExecuteReader(m_dbCommand)
        TransferManager = New TransferFromReader(Of DTOType)(m_reader)
      Catch ex As Exception
        DoDispose()
        Throw
      End Try
    End Sub

    Private m_dbCommand As DbCommand
    Private m_reader As DbDataReader

    Private Property TransferManager As TransferFromReader(Of DTOType)

    ''' <summary>
    ''' Read must return True before LoadCurrent, which maps the reader's current row.
    ''' </summary>
    Public Function Read() As Boolean
      Return m_reader.Read
    End Function

    Public Function LoadCurrent() As DTOType
      LoadCurrent = TransferManager.LoadCurrent
    End Function

    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_reader)
      m_reader = Nothing
      ObjectHelper.DisposeExistingObject(m_dbCommand)
      m_dbCommand = Nothing
    End Sub

  End Class

  Public Class StandardLoadByRelatedGuid(Of DTOType As {IDTOBase, New})
    Inherits BaseManagedQuery(Of DTOType)

    ''' <summary>
    ''' Each shared helper builds its own command, sets the field name, runs once and disposes it.
    ''' </summary>
    Public Shared Function DoForceLoadFirst(
      searchGuid As Guid,
      searchFieldName As String
      ) As DTOType

      Using cmd As New StandardLoadByRelatedGuid(Of DTOType)
        cmd.SearchGuidFieldName = searchFieldName
        Return cmd.ForceLoadFirst(searchGuid)
      End Using

    End Function

    Public Shared Function DoTryLoadFirst(
      searchGuid As Guid,
      searchFieldName As String
      ) As DTOType

      Using cmd As New StandardLoadByRelatedGuid(Of DTOType)
        cmd.SearchGuidFieldName = searchFieldName
        Return cmd.TryLoadFirst(searchGuid)
      End Using

    End Function

    Public Shared Function DoLoadAll(
      searchGuid As Guid,
      searchFieldName As String
      ) As List(Of DTOType)

      Using cmd As New StandardLoadByRelatedGuid(Of DTOType)
        cmd.SearchGuidFieldName = searchFieldName
        Return cmd.LoadAll(searchGuid)
      End Using

    End Function

    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(Optional useNoLock As Boolean = False)
      InitProperties()
      ' m_useNoLock is read by ConfigureBuilder, which runs when SearchGuidFieldName is set.
      ' NOLOCK is added only if the flag is already True at that point.
      m_useNoLock = useNoLock
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo, Optional useNoLock As Boolean = False)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
      m_useNoLock = useNoLock
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
      InitProperties()
    End Sub

    Public Sub New(ByVal cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
    End Sub

    Public Sub New(ByVal manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
    End Sub

    ''' <summary>
    ''' Add whatever initialization code is needed
    ''' </summary>
    Private Sub InitProperties()
    End Sub

    Private m_useNoLock As Boolean

    ''' <summary>
    ''' The name of the field in the search table to search in
    ''' </summary>
    Public Property SearchGuidFieldName As String
      Get
        Return m_searchGuidFieldName
      End Get
      Set(value As String)
        m_searchGuidFieldName = value
        ' Rebuilds the command so the WHERE clause uses the new field and the parameter position
        ' is captured again. Set the field name before any search value.
        InitCommand()
      End Set
    End Property
    Private m_searchGuidFieldName As String

    Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)

      sqlBuilder.AddSelectClauseWithFieldList(QueryInfo.SelectClauseDefaultList, False)
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName())

      If m_useNoLock Then
        sqlBuilder.AddNoLock()
      End If

      sqlBuilder.AddWhereClause()
      ' Guid.Empty is only a placeholder. The keeps this parameter's index, and SetSearchGuid
      ' fills in the real value before each execution.
      m_posSearchGuid = sqlBuilder.AddSQLExpression(SearchGuidFieldName, "=", Guid.Empty, DbType.Guid).Value
      ' KwAnd because the fixed Guid condition has already opened the WHERE clause.
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Keyword.KwAnd)

      sqlBuilder.AddOrderByFromSortList(QueryInfo.OrderByDefaultList)
    End Sub

    Dim m_posSearchGuid As Integer
    Protected Sub SetSearchGuid(recordGuid As Guid)
      ' Writes into the existing command, so one configured command is reused for any number of
      ' searches. Every public method calls this first.
      m_dbCommand.Parameters(m_posSearchGuid).Value = recordGuid
    End Sub

#Region " Public Methods "

    ''' <summary>
    ''' Load all records with an ExecuteReader
    ''' </summary>
    ''' <returns>
    ''' List of DTO
    ''' </returns>
    ''' <remarks>
    '''   When used on a table with a lot of records, this will
    '''     return a lot of data and use a lot of memory which may
    '''     cause problems in the presentation layer
    '''   Do not offer this to the Presentation layer
    ''' </remarks>
    Public Function LoadAll(searchGuid As Guid) As List(Of DTOType)
      ' Only rows whose field equals searchGuid are returned, further filtered by any search group
      ' and ordered by the sort list.
      SetSearchGuid(searchGuid)
      Return BaseLoadAll()
    End Function

#Region " TryLoadFirst "

    ''' <summary>
    ''' Force load the first record
    ''' </summary>
    ''' <returns>Not Nothing</returns>
    ''' <exception cref="ExpectedDataNotFoundException">Thrown when there are no more records to read</exception>
    ''' <remarks>
    '''   Based on the sort order, force load the first of the retrieved records
    '''     Otherwise throw an exception
    ''' </remarks>
    Public Function ForceLoadFirst(searchGuid As Guid) As DTOType
      Dim myDTO As DTOType = Nothing
      If TryLoadFirst(searchGuid, myDTO) Then
        Return myDTO
      Else
        Throw New ExpectedDataNotFoundException(GetType(DTOType))
      End If
    End Function

    ''' <summary>
    ''' Same one-row rule as ForceLoadOneExpected without a key: no row or more than one row throws.
    ''' </summary>
    Public Function ForceLoadOneExpected(searchGuid As Guid) As DTOType
      SetSearchGuid(searchGuid)
      Dim myDTO As DTOType = Nothing
      Using reader As DbDataReader = ExecuteReader()
        If Not reader.Read Then
          Throw New ExpectedDataNotFoundException(GetType(DTOType))
        End If
        InitTransferHelper(reader)
        myDTO = TransferHelper.LoadCurrent()
        If reader.Read Then
          Throw New TooMuchDataException(GetType(DTOType))
        End If
      End Using
      Return myDTO
    End Function

    ''' <summary>
    ''' Try to load the first record
    ''' </summary>
    ''' <returns>Possibly Nothing</returns>
    ''' <remarks>
    '''   Based on the sort order, load the first of the retrieved records
    '''   Return Nothing if no records are found
    ''' </remarks>
    Public Function TryLoadFirst(searchGuid As Guid) As DTOType
      SetSearchGuid(searchGuid)
      Return MyBase.TryLoadFirst()
    End Function

    Public Function TryLoadFirst(searchGuid As Guid, ByRef dtoToLoad As DTOType) As Boolean
      SetSearchGuid(searchGuid)
      Return MyBase.TryLoadFirst(dtoToLoad)
    End Function

#End Region

#Region " Reader Method "

    ''' <summary>
    ''' Load records based on a search command but return an active reader
    ''' </summary>
    ''' <returns>
    ''' This method returns a reader, which means the connection remains open.
    ''' Therefore, you MUST make sure the reader is closed as soon as possile
    ''' </returns>
    ''' <remarks>
    '''   This method is the only way to fully control the loading of
    '''     great quantities of data without using too much in-memory
    '''     resources
    '''   When using this method, you must:
    '''     - Use the DBOunique.isp_StartSearchNoExecute
    '''     + You must add to that SP the proper filters
    '''     + You must add the transaction if necessary
    '''     - Use the LoadReadManager in the calling routine
    '''     - Close the reader by "usung" the LoadReadManager 
    ''' </remarks>
    Public Function LoadReadManager(searchGuid As Guid) As LoadByCriteriaReadManager(Of DTOType)
      ' The Guid is bound before the reader opens. The caller must dispose the returned manager to
      ' close it.
      SetSearchGuid(searchGuid)
      Return New LoadByCriteriaReadManager(Of DTOType)(ExecuteReader())
    End Function

#End Region

#Region " FillTable "

    ''' <summary>
    ''' Perform a LoadSearchCriteria and return the result as a datatable
    ''' </summary>
    ''' <returns>
    ''' Datatable containing everything LoadSearchCriteria would normally return
    ''' </returns>
    ''' <remarks>
    '''   Lazy man's way of using "LoadresultsAsTable instead of LoadSearchCriteria
    '''   Rather inefficient if used on "empty" search plan
    ''' </remarks>
    Public Function FillTable(searchGuid As Guid, ByVal Optional alsoFillSchema As Boolean = False, ByVal Optional removeConstrants As Boolean = False) As DataTable
      SetSearchGuid(searchGuid)
      Return MyBase.FillTable(alsoFillSchema, removeConstrants)

    End Function

#End Region

#End Region

  End Class

  ''' <summary>
  ''' Same shape as the Guid version, with a string equality condition and no NOLOCK option.
  ''' </summary>
  Public Class StandardLoadByRelatedString(Of DTOType As {IDTOBase, New})
    Inherits BaseManagedQuery(Of DTOType)

    Private Const mc_defaultPageSize As UShort = 50

    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
      InitProperties()
    End Sub

    Public Sub New(ByVal cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
    End Sub

    Public Sub New(ByVal manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
    End Sub

    Protected Overrides Sub InitProperties()
      MyBase.InitProperties()
    End Sub

#Region " Properties "

    ''' <summary>
    ''' The name of the field in the search table to search in
    ''' </summary>
    Public Property SearchStringFieldName As String
      Get
        Return m_searchStringFieldName
      End Get
      Set(value As String)
        m_searchStringFieldName = value
        ' Rebuilds the command so the WHERE clause uses the new field and the parameter position
        ' is captured again. Set the field name before any search value.
        InitCommand()
      End Set
    End Property
    Private m_searchStringFieldName As String

#End Region

#Region " Configure SQL "

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

      sqlBuilder.AddSelectClauseWithFieldList(QueryInfo.SelectClauseDefaultList, False)
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName())

      sqlBuilder.AddWhereClause()
      ' String.Empty is only a placeholder. The keeps this parameter's index, and SetSearchString
      ' fills in the real value before each execution.
      m_posSearchString = sqlBuilder.AddSQLExpression(SearchStringFieldName, "=", String.Empty, DbType.String).Value
      ' KwAnd because the fixed string condition has already opened the WHERE clause.
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Keyword.KwAnd)

      sqlBuilder.AddOrderByFromSortList(QueryInfo.OrderByDefaultList)
    End Sub

#End Region

#Region " Set Search string "

    Dim m_posSearchString As Integer
    Protected Sub SetSearchString(recordString As String)
      ' Writes into the existing command, so one configured command is reused for any number of
      ' searches. Every public method calls this first.
      m_dbCommand.Parameters(m_posSearchString).Value = recordString
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Load all records with an ExecuteReader
    ''' </summary>
    ''' <returns>
    ''' List of DTO
    ''' </returns>
    ''' <remarks>
    '''   When used on a table with a lot of records, this will
    '''     return a lot of data and use a lot of memory which may
    '''     cause problems in the presentation layer
    '''   Do not offer this to the Presentation layer
    ''' </remarks>
    Public Function LoadAll(ByVal searchString As String) As List(Of DTOType)
      SetSearchString(searchString)
      Return BaseLoadAll()
    End Function

#Region " TryLoadFirst "

    ''' <summary>
    ''' Force load the first record
    ''' </summary>
    ''' <returns>Not Nothing</returns>
    ''' <exception cref="ExpectedDataNotFoundException">Thrown when there are no more records to read</exception>
    ''' <remarks>
    '''   Based on the sort order, force load the first of the retrieved records
    '''     Otherwise throw an exception
    ''' </remarks>
    Public Function ForceLoadFirst(ByVal searchString As String) As DTOType
      Dim myDTO As DTOType = Nothing
      If TryLoadFirst(searchString, myDTO) Then
        Return myDTO
      Else
        Throw New ExpectedDataNotFoundException(GetType(DTOType))
      End If
    End Function

    ''' <summary>
    ''' Exactly one row must match searchString. No row or more than one row throws.
    ''' </summary>
    Public Function ForceLoadOneExpected(searchString As String) As DTOType
      SetSearchString(searchString)
      Dim myDTO As DTOType = Nothing
      Using reader As DbDataReader = ExecuteReader()
        If Not reader.Read Then
          Throw New ExpectedDataNotFoundException(GetType(DTOType))
        End If
        InitTransferHelper(reader)
        myDTO = TransferHelper.LoadCurrent()
        If reader.Read Then
          Throw New TooMuchDataException(GetType(DTOType))
        End If
      End Using
      Return myDTO
    End Function

    ''' <summary>
    ''' Try to load the first record
    ''' </summary>
    ''' <returns>Possibly Nothing</returns>
    ''' <remarks>
    '''   Based on the sort order, load the first of the retrieved records
    '''   Return Nothing if no records are found
    ''' </remarks>
    Public Function TryLoadFirst(ByVal searchString As String) As DTOType
      SetSearchString(searchString)
      Return MyBase.TryLoadFirst()
    End Function

    Public Function TryLoadFirst(ByVal searchString As String, ByRef dtoToLoad As DTOType) As Boolean
      SetSearchString(searchString)
      Return MyBase.TryLoadFirst(dtoToLoad)
    End Function

#End Region

#Region " Reader Method "

    ''' <summary>
    ''' Load records based on a search command but return an active reader
    ''' </summary>
    ''' <returns>
    ''' This method returns a reader, which means the connection remains open.
    ''' Therefore, you MUST make sure the reader is closed as soon as possile
    ''' </returns>
    ''' <remarks>
    '''   This method is the only way to fully control the loading of
    '''     great quantities of data without using too much in-memory
    '''     resources
    '''   When using this method, you must:
    '''     - Use the DBOunique.isp_StartSearchNoExecute
    '''     + You must add to that SP the proper filters
    '''     + You must add the transaction if necessary
    '''     - Use the LoadReadManager in the calling routine
    '''     - Close the reader by "usung" the LoadReadManager 
    ''' </remarks>
    Public Function LoadReadManager(ByVal searchString As String) As LoadByCriteriaReadManager(Of DTOType)
      ' The string is bound before the reader opens. The caller must dispose the returned manager
      ' to close it.
      SetSearchString(searchString)
      Return New LoadByCriteriaReadManager(Of DTOType)(ExecuteReader())
    End Function

#End Region

#Region " FillTable "

    ''' <summary>
    ''' Perform a LoadSearchCriteria and return the result as a datatable
    ''' </summary>
    ''' <returns>
    ''' Datatable containing everything LoadSearchCriteria would normally return
    ''' </returns>
    ''' <remarks>
    '''   Lazy man's way of using "LoadresultsAsTable instead of LoadSearchCriteria
    '''   Rather inefficient if used on "empty" search plan
    ''' </remarks>
    Public Function FillTable(ByVal searchString As String, ByVal Optional alsoFillSchema As Boolean = False, ByVal Optional removeConstrants As Boolean = False) As DataTable
      SetSearchString(searchString)
      Return MyBase.FillTable(alsoFillSchema, removeConstrants)

    End Function

#End Region

#End Region

  End Class

End Namespace
