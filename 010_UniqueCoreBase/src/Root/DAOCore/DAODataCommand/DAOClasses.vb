' Defines generic and non-generic SQL commands keyed on a schema type S, plus two managers that
' persist DTOs through the standard commands. Each command builds its SQL text in
' ConfigureBuilder. Every constructor of the generic commands calls InitCommand last. The
' GUID-based commands add Guid.Empty as a placeholder parameter and overwrite Parameters(0) before
' each run, so one prepared command serves many GUIDs. StandardGuidCommandManager keeps four
' long-lived commands and pushes its connection into all of them, while DTOCommandManager creates
' and disposes a fresh command for each call. QueryInfoHelper tells whether search criteria ask
' for a direct query.
Option Strict On
Imports System.Collections.Generic
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports System.Data.Common
Imports System.Linq
Imports System.Data
Imports Unique.CoreBase.DTO


Namespace Root.DAOCore.DAODataCommand


    ''' <summary>
    ''' Load all the records from a table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DataLoaderAllRecords(Of S As {IClsDataDefinition, New})
        Inherits BaseSchemaCommand(Of S)


        ''' <summary>
        ''' InitCommand is called only after the base constructor has taken its arguments.
        ''' </summary>
        Public Sub New()
            InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub


        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal info As ArgsBaseQueryInfo)
            MyBase.New(e, info)
            InitCommand()
        End Sub

        Public Sub New(p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitCommand()
        End Sub


        Public Sub New(p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Reuses the command prepared at construction, so repeated calls run the same SQL text.
        ''' </summary>
        Public Overridable Function LoadTable() As DataTable
            Return DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableOrViewName, False, False)
        End Function
        Public Overridable Function ExecuteReader() As DbDataReader
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        ''' <summary>
        ''' Produces SELECT fields FROM the table or view, then whatever AddWhere and AddOrderBy
        ''' add. The table name is added as raw text.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableOrViewName)
            AddWhere(sqlBuilder)
            AddOrderBy(sqlBuilder)
        End Sub


    End Class

    ''' <summary>
    ''' Load a data record or table given a GUID 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DataLoaderByGUID(Of S As {IClsDataDefinition, New})
        Inherits BaseSchemaCommand(Of S)

        Public Sub New()
            InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Sub New(p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitCommand()
        End Sub


        Sub New(p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitCommand()
        End Sub

        ''' <summary>
        ''' This property exposes the guid field. Overriding it have been provided incase field names should be modified. 
        ''' </summary>
        Protected Overridable ReadOnly Property FnSearchGuid As String
            Get
                ' Returns the column name GUID. A subclass overrides this to compare against
                ' another column.
                Return ("GUID").ToString()
            End Get
        End Property
        Public Overridable Function LoadTable(recordGuid As Guid) As DataTable
            ' Index 0 is the GUID placeholder added in ConfigureBuilder. This holds only as long
            ' as AddSelectClause adds no parameter ahead of it.
            m_dbCommand.Parameters(0).Value = recordGuid
            Return DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableOrViewName, False, False)
        End Function

        Public Overridable Function LoadTableMultipleValues(lstGuid As List(Of Guid)) As DataTable
            ' An empty list gives an empty table that still carries the table or view name.
            Dim dt As New DataTable(Sch.TableOrViewName)
            LoadTableMultipleValues(lstGuid, dt)
            Return dt
        End Function
        Public Overridable Sub LoadTableMultipleValues(lstGuid As List(Of Guid), dt As DataTable)
            For Each uid As Guid In lstGuid
                ' Guid.Empty entries are skipped, so a list of Empty and g1 runs one query, for
                ' g1. Every other GUID runs its own query and adds its rows to the same table dt.
                If Guid.Empty = uid Then Continue For
                m_dbCommand.Parameters(0).Value = uid
                Me.DAOManager.FillManager.FillDataTable(dt, m_dbCommand, False, False)
            Next
        End Sub
        Public Overridable Function ExecuteReader(recordGuid As Guid) As DbDataReader
            m_dbCommand.Parameters(0).Value = recordGuid
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableOrViewName)
            sqlBuilder.AddWhereClause()
            ' Guid.Empty only fixes the parameter's type as DbType.Guid. Each load method replaces
            ' the value before execution.
            sqlBuilder.AddSQLExpression(FnSearchGuid, "=", Guid.Empty, System.Data.DbType.Guid)
            AddOrderBy(sqlBuilder)

        End Sub
    End Class

    ''' <summary>
    ''' Deletes rows of S's table by GUID, preparing the DELETE once and reusing it for every
    ''' DeleteRecord call.
    ''' </summary>
    Public Class DeleteRecordByGUID(Of S As {IClsDataDefinition, New})
        Inherits BaseSchemaCommand(Of S)

        Public Sub New()
            InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub


        Protected Overridable ReadOnly Property FnGuidForDelete As String
            Get
                Return ("GUID").ToString()
            End Get
        End Property

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText("DELETE FROM ")
            sqlBuilder.AddRawSQLText(Sch.TableOrViewName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(FnGuidForDelete, "=", Guid.Empty, System.Data.DbType.Guid)
        End Sub

        ''' <summary>
        ''' Sets the placeholder to recordGuid and returns the row count from ExecuteNonQuery, for
        ''' example 1 when one row matches and 0 when none does.
        ''' </summary>
        Public Function DeleteRecord(recordGuid As Guid) As Integer
            m_dbCommand.Parameters(0).Value = recordGuid
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function


    End Class




    ''' <summary>
    ''' A simple command for deleting by GUID. You must hydrate a schema object using 
    ''' a DefaultMapping class including a table name with the syntax:  [Table name].[tablename].
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DeleteRecordByGUID
        Inherits BaseCommand

        Private m_tableName As String
        ''' <summary>
        ''' None of the constructors calls InitCommand. The command is built only when TableName is
        ''' assigned.
        ''' </summary>
        Sub New()

        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, p_queryInfo As ArgsBaseQueryInfo)
            MyBase.New(e)
        End Sub

        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
        End Sub

        Public Sub New(manager As IDAOManager)
            MyBase.New(manager)
        End Sub


        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Set(value As String)
                m_tableName = value
                ' Each assignment rebuilds the command, so setting TableName twice prepares a
                ' DELETE for the second table.
                InitCommand()
            End Set
        End Property

        Protected Overridable ReadOnly Property FnGuidForDelete As String
            Get
                Return ("GUID").ToString()
            End Get
        End Property

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText("DELETE FROM ")
            ' TableName goes in as raw text and has just been assigned by the setter that started
            ' this build.
            sqlBuilder.AddRawSQLText(TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(FnGuidForDelete, "=", Guid.Empty, System.Data.DbType.Guid)
        End Sub

    End Class


    ''' <summary>
    ''' Used for loading, updating, inserting, deleting single DTO's that are identified by a unique GUID. 
    ''' </summary>
    ''' <typeparam name="D"></typeparam>
    ''' <remarks></remarks>
    Public Class StandardGuidCommandManager(Of D As {IDTOBase, New})
        Inherits DisposableBase

        ''' <summary>
        ''' The four commands are created in the constructor and share whatever connection manager
        ''' is assigned to Connection.
        ''' </summary>
        Private m_Connection As IConnectionManager
        Private CmdSelectByGUID As StandardLoadSingle(Of D)
        Private CmdInsert As StandardInsert(Of D)
        Private CmdUpdate As StandardUpdate(Of D)
        Private CmdDelete As StandardDelete(Of D)

        Public Property Connection As IConnectionManager
            Get
                Return m_Connection
            End Get
            Set(value As IConnectionManager)
                m_Connection = value
                ' Propagating on every assignment makes loads, inserts, updates and deletes
                ' through this manager use the same connection manager.
                ConnectionUpdated()
            End Set
        End Property

        Private Sub ConnectionUpdated()
            CmdSelectByGUID.ConnectionManager = Connection
            CmdInsert.ConnectionManager = Connection
            CmdUpdate.ConnectionManager = Connection
            CmdDelete.ConnectionManager = Connection
        End Sub

        Public Function GetNullDTO() As D
            Return CmdUpdate.GetNullDTO()
        End Function
        Public Function NewDTO() As D
            Return CmdInsert.NewDTO()
        End Function
        Public Function TryLoadRecord(recordGuid As Guid) As D
            Return CmdSelectByGUID.TryLoadDataByGuid(recordGuid)
        End Function
        Public Function ForceLoadRecord(recordGuid As Guid) As D
            Return CmdSelectByGUID.ForceLoadDataByGuid(recordGuid)
        End Function

        Public Sub Update(dto As D)
            CmdUpdate.Update(dto)
        End Sub

        Public Sub Update(dtoNew As D, dtoOld As D)
            CmdUpdate.Update(dtoNew, dtoOld)
        End Sub

        Public Sub Delete(dto As D)
            CmdDelete.Delete(dto)
        End Sub

        Public Sub Insert(dto As D)
            CmdInsert.Insert(dto)
        End Sub


        Private Sub InitCommands()

            CmdSelectByGUID = New StandardLoadSingle(Of D)
            CmdInsert = New StandardInsert(Of D)
            CmdUpdate = New StandardUpdate(Of D)
            CmdDelete = New StandardDelete(Of D)
        End Sub

        ''' <summary>
        ''' Each command is disposed and its field set to Nothing, so after disposal the manager no
        ''' longer holds any command.
        ''' </summary>
        Private Sub DisposeCommands()
            ObjectHelper.DisposeExistingObject(CmdSelectByGUID)
            CmdSelectByGUID = Nothing
            ObjectHelper.DisposeExistingObject(CmdInsert)
            CmdInsert = Nothing
            ObjectHelper.DisposeExistingObject(CmdUpdate)
            CmdUpdate = Nothing
            ObjectHelper.DisposeExistingObject(CmdDelete)
            CmdDelete = Nothing

        End Sub

        ''' <summary>
        ''' The commands are created here, before any Connection assignment, and the Connection
        ''' setter relies on them existing.
        ''' </summary>
        Sub New()
            InitCommands()
        End Sub

        Protected Overrides Sub DoDispose()
            DisposeCommands()
        End Sub
    End Class

    ''' <summary>
    ''' Manager class that uses the CoreCommands to persist changes to the data store. 
    ''' </summary>
    ''' <typeparam name="D"></typeparam>
    ''' <remarks></remarks>
    Public Class DTOCommandManager(Of D As {IDTOBase, New})
        Implements ICommandManager(Of D)

        ''' <summary>
        ''' Extra select fields given to the constructor. This is Nothing when the parameterless
        ''' constructor was used.
        ''' </summary>
        Private _selectListFields As List(Of ISelectField)
        ''' <summary>
        ''' Combines the criteria's default select list with the extra fields. Nothing and X gives
        ''' X, A and Nothing gives A, and A and X gives a new list A, X with the criteria fields
        ''' first.
        ''' </summary>
        Private Function MergeSelectList(flds As List(Of ISelectField)) As List(Of ISelectField)
            If flds Is Nothing Then
                Return _selectListFields

            ElseIf _selectListFields Is Nothing Then
                Return flds

            Else
                Dim lstJoined = flds.Concat(_selectListFields)
                Return lstJoined.ToList()

            End If
        End Function

        Public Sub Delete(dto As D) Implements ICommandManager(Of D).Delete
            ' A new command is created and disposed for each call, so no command state carries
            ' over between operations.
            Using cmd As New StandardDelete(Of D)
                cmd.Delete(dto)
            End Using

        End Sub

        Public Function Fetch(searchCriteria As ISearchCriteria) As D Implements ICommandManager(Of D).Fetch
            ' The extra fields are merged into the resolved query info before the command is built
            ' from it.
            Dim info = ArgsBaseQueryInfo.ResolveFromISearchCriteria(searchCriteria)
            info.SelectClauseDefaultList = MergeSelectList(info.SelectClauseDefaultList)
            Using cmd As New StandardLoadByCriteria(Of D)(info)

                ' The first matching DTO is read before Using disposes the command.
                Return cmd.TryLoadFirst

            End Using
        End Function

        Public Sub Insert(dto As D) Implements ICommandManager(Of D).Insert
            Using cmd As New StandardInsert(Of D)
                cmd.Insert(dto)
            End Using

        End Sub

        Public Function List(searchCriteria As ISearchCriteria) As IEnumerable(Of D) Implements ICommandManager(Of D).List
            Dim info = ArgsBaseQueryInfo.ResolveFromISearchCriteria(searchCriteria)
            info.SelectClauseDefaultList = MergeSelectList(info.SelectClauseDefaultList)
            Using cmd As New StandardLoadByCriteria(Of D)(info)
                Return cmd.LoadAll

            End Using
        End Function

        Public Function PagedList(searchCriteria As ISearchCriteria, pageNumber As Integer, pageSize As Integer) As IEnumerable(Of D) Implements ICommandManager(Of D).PagedList
            Dim info = ArgsBaseQueryInfo.ResolveFromISearchCriteria(searchCriteria)
            info.SelectClauseDefaultList = MergeSelectList(info.SelectClauseDefaultList)
            Using cmd As New StandardPagedQuery(Of D)(info)
                ' PageSize is assigned before LoadPagedData runs, so the page is cut at the
                ' requested size.
                cmd.PageSize = pageSize
                Return cmd.LoadPagedData(pageNumber)
            End Using
        End Function

        Public Sub Update(newDto As D, oldDto As D) Implements ICommandManager(Of D).Update
            Using cmd As New StandardUpdate(Of D)
                cmd.Update(newDto, oldDto)
            End Using
        End Sub
        ''' <summary>
        ''' Initialize the instance including a set of fields to add to the select clause.
        ''' </summary>
        ''' <param name="selectListFields"></param>
        ''' <remarks></remarks>
        Sub New(ParamArray selectListFields As String())
            ' Each name becomes a matching select field with no aggregate. Passing no names leaves
            ' an empty list rather than Nothing, and MergeSelectList then returns a concatenated
            ' copy.
            _selectListFields = New List(Of ISelectField)
            For Each fld In selectListFields
                _selectListFields.Add(SelectField.CreateMatching(fld, SQLAggregateFunction.None))
            Next
        End Sub

        ''' <summary>
        ''' Leaves the extra field list as Nothing, so MergeSelectList returns the criteria's list
        ''' unchanged.
        ''' </summary>
        Sub New()

        End Sub
    End Class

    Public Class QueryInfoHelper
        ''' <summary>
        ''' Tests that the criteria implements IQueryInfo and it is a direct query. 
        ''' </summary>
        ''' <param name="criteria"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsDirectQuery(criteria As ISearchCriteria) As Boolean
            ' Criteria that do not implement IQueryInfo, including Nothing, count as not direct.
            Dim inf = TryCast(criteria, IQueryInfo)
            If inf Is Nothing Then Return False
            Return inf.IsDirectQuery
        End Function
    End Class

End Namespace
