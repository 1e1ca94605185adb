' Wraps an Enterprise Library Database, chosen by a resolved connection-setting key, and uses the
' DBType app setting to pick provider-specific adapters, parameters and placeholder syntax for
' Access (OleDb), ODBC, SQL Server and Oracle. Callers fill or update DataSets and DataTables
' through adapters whose command builder is created fresh on each call, optionally reusing a
' connection and transaction passed to the constructor. The nested DAOCommandBuilder collects SQL
' text in a StringBuilder, keeps parameter items in an ordered list and a name-keyed table, and
' renames duplicate parameter names before turning both into a DbCommand through the helper's
' Database. DAOInsertCommandBuilder gathers fields and then writes an INSERT ... VALUES statement
' through its own DAOCommandBuilder, while StandardData builds and runs SELECT * queries from a
' schema's table or view name. Disposing the helper disposes the connection and transaction it was
' given.
Imports System.Data.Common
Imports System.Text
Imports System.Configuration
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Infragistics.Documents.Word
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder
Imports Infragistics.Documents.Report.Style
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO.DAOData
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search

#Region " DAO Helper "

''' <summary>
''' Holds one connection-setting key, a lazily created Database, and an optional external connection
''' and transaction; it is IDisposable so that the external connection and transaction are disposed
''' along with it.
''' </summary>
Public Class DAOHelper
    Implements IDisposable

    ''' <summary>The include-table-name flag 018 ActiveCalls passes to the schemas' Fn: on, so columns are named with their table.</summary>
    Public Const TEMP_BOOLEAN_FIX_DEFAULT_ON As Boolean = True

    ''' <summary>
    ''' Stays Nothing until DB is first read, then is reused for the helper's lifetime.
    ''' </summary>
    Private m_db As Microsoft.Practices.EnterpriseLibrary.Data.Database
    Private m_databaseName As String
    ''' <summary>
    ''' Overwritten by every GetAdapterWithCommandBuilder call, so it refers to the builder of the
    ''' most recent adapter; that builder attaches to its adapter and generates the insert, update
    ''' and delete commands from the adapter's select command.
    ''' </summary>
    Private m_dbCommandBuilder As DbCommandBuilder
    ''' <summary>
    ''' Supplied by the caller; when set, UpdateDataTable runs inside it instead of starting and
    ''' committing its own transaction.
    ''' </summary>
    Private m_transaction As DbTransaction
    ''' <summary>
    ''' Supplied by the caller; when set, UpdateDataTable uses it as is instead of opening and
    ''' closing a new connection.
    ''' </summary>
    Private m_connection As DbConnection
    ''' <summary>
    ''' DAOSettings.TestPreventDBConnection runs before anything else, even when no key is given;
    ''' the key that ResolveConnectionSettingKey returns, not the raw argument, is what DB later
    ''' passes to DatabaseFactory.CreateDatabase.
    ''' </summary>
    Public Sub New(Optional ByVal p_DatabaseName As String = Nothing, Optional ByVal dbTransaction As DbTransaction = Nothing, Optional ByVal dbConnection As DbConnection = Nothing)
        DAOSettings.TestPreventDBConnection()
        m_databaseName = DAOSettings.ResolveConnectionSettingKey(p_DatabaseName)

        m_transaction = dbTransaction
        m_connection = dbConnection

    End Sub
    Public ReadOnly Property ExistingConnection As DbConnection
        Get
            Return m_connection
        End Get
    End Property
    Public ReadOnly Property ExistingTransaction As DbTransaction
        Get
            Return m_transaction
        End Get
    End Property
    ''' <summary>
    ''' Creates DB on first use if needed.
    ''' </summary>
    Public Function GetDatabaseConnectionString() As String
        Return DB.ConnectionStringWithoutCredentials
    End Function
    ''' <summary>
    ''' Reads DBType from appSettings on every call and matches it against the enum names as
    ''' strings; a missing setting or any other text throws UniqueException with the
    ''' DataBaseNotSupported message.
    ''' </summary>
    Public Function GetDBType() As DBField.EnumDBType
        Dim DBType As String = ConfigurationManager.AppSettings("DBType")
        Select Case DBType
            Case DBField.EnumDBType.MSAccess.ToString
                Return DBField.EnumDBType.MSAccess
            Case DBField.EnumDBType.Odbc.ToString
                Return DBField.EnumDBType.Odbc
            Case DBField.EnumDBType.SQLServer.ToString
                Return DBField.EnumDBType.SQLServer
            Case DBField.EnumDBType.Oracle.ToString
                Return DBField.EnumDBType.Oracle
            Case Else

                Throw New UniqueException(String.Format(My.Resources.DataBaseNotSupported, DBType))
        End Select
    End Function
    ''' <summary>
    ''' Both branches parse the CLR type's short name with the DbType enum converter, so
    ''' System.Int32 gives DbType.Int32 and System.String gives DbType.String; only the second
    ''' branch swallows a parse failure (e.g. Byte() has the name "Byte[]"), and then the provider
    ''' parameter's default DbType is returned.
    ''' </summary>
    Public Shared Function GetDBTypeValue(ByVal theType As System.Type) As DbType
        ' A provider parameter is created only so its DbType property can supply the converter and
        ' hold the result.
        Dim aParam As DbParameter = GetNewParameter()
        Dim tc As TypeConverter = TypeDescriptor.GetConverter(aParam.DbType)
        If tc.CanConvertFrom(theType) Then
            aParam.DbType = tc.ConvertFrom(theType.Name)
        Else
            Try
                aParam.DbType = tc.ConvertFrom(theType.Name)
            Catch ex As Exception
                'do nothing
            End Try
        End If
        Return aParam.DbType
    End Function
    ''' <summary>
    ''' Makes the same selection as GetDBType but returns an empty provider-specific parameter;
    ''' because it is Shared, it reads the setting directly instead of calling the instance method.
    ''' </summary>
    Private Shared Function GetNewParameter() As DbParameter
        Dim DBType As String = ConfigurationManager.AppSettings("DBType")
        Select Case DBType
            Case DBField.EnumDBType.MSAccess.ToString
                Return New OleDb.OleDbParameter
            Case DBField.EnumDBType.Odbc.ToString
                Return New Odbc.OdbcParameter
            Case DBField.EnumDBType.SQLServer.ToString
                Return New SqlClient.SqlParameter
            Case DBField.EnumDBType.Oracle.ToString
                Return New OracleClient.OracleParameter
            Case Else

                Throw New UniqueException(String.Format(My.Resources.DataBaseNotSupported, DBType))
        End Select
    End Function
    ''' <summary>
    ''' Each call creates a new adapter and command builder, and the adapter has no select command
    ''' yet, so callers must set SelectCommand before Fill or Update. ODBC is rejected here even
    ''' though GetDBType accepts it, so each fill, schema and update method below throws under an
    ''' ODBC configuration.
    ''' </summary>
    Public Function GetAdapterWithCommandBuilder() As DbDataAdapter
        Dim DBType As DBField.EnumDBType = GetDBType()
        Dim dta As DbDataAdapter = Nothing
        Select Case DBType
            Case DBField.EnumDBType.MSAccess
                Dim adp As New OleDb.OleDbDataAdapter
                m_dbCommandBuilder = New OleDb.OleDbCommandBuilder(adp)
                dta = adp
            Case DBField.EnumDBType.Odbc
                Throw New UniqueException(My.Resources.ThisActionIsNotSupportedForThisDatabaseType)
            Case DBField.EnumDBType.Oracle
                Dim adp As New OracleClient.OracleDataAdapter
                m_dbCommandBuilder = New OracleClient.OracleCommandBuilder(adp)
                dta = adp
            Case DBField.EnumDBType.SQLServer
                Dim adp As New SqlClient.SqlDataAdapter
                m_dbCommandBuilder = New SqlClient.SqlCommandBuilder(adp)
                dta = adp
            Case Else
                Throw New UniqueException(String.Format(My.Resources.DataBaseNotSupported, DBType.ToString))
        End Select
        Return dta

    End Function
    Private ReadOnly Property DatabaseName As String
        Get
            Return m_databaseName
        End Get
    End Property
    ''' <summary>
    ''' Created once on first access and then cached in m_db.
    ''' </summary>
    Public ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database
        Get
            If m_db Is Nothing Then
                m_db = Microsoft.Practices.EnterpriseLibrary.Data.DatabaseFactory.CreateDatabase(m_databaseName)
            End If
            Return m_db
        End Get
    End Property
    ''' <summary>
    ''' Appends " : name = value AS type" to the command text for each parameter, e.g. " : ID = 5 AS
    ''' Int32"; a DBNull value prints as an empty string, while a Nothing value makes
    ''' p.Value.ToString throw.
    ''' </summary>
    Public Function GetSQLCommandMessageWithParameterValues(ByVal dbcmd As DbCommand) As String
        Dim builder As System.Text.StringBuilder
        builder = New System.Text.StringBuilder
        builder.Append(dbcmd.CommandText)
        For Each p As DbParameter In dbcmd.Parameters
            builder.Append(" : " + p.ParameterName + " = " + p.Value.ToString + " AS " + p.DbType.ToString)
        Next
        Return builder.ToString
    End Function
    ''' <summary>
    ''' Fills the dataset.
    ''' </summary>
    ''' <param name="ds">The ds.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <remarks></remarks>
    Public Sub FillDataset(ByVal ds As DataSet, ByVal dataCommand As DbCommand)
        ' The new connection is never opened here; Fill opens a closed connection itself and
        ' closes it afterwards. This overload replaces any connection already on the command.
        Dim adp As DbDataAdapter = GetAdapterWithCommandBuilder()
        adp.SelectCommand = dataCommand
        adp.SelectCommand.Connection = DB.CreateConnection()
        ' With no source table name, the rows go to the default table mapping "Table", which is
        ' created if the DataSet lacks it.
        adp.Fill(ds)
    End Sub
    ''' <summary>
    ''' Fills the dataset.
    ''' </summary>
    ''' <param name="ds">The ds.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <param name="srcTable">The DST table.</param>
    ''' <param name="alsoFillSchema">if set to <c>true</c> [also fill schema].</param>
    ''' <remarks></remarks>
    Public Sub FillDataset(ByVal ds As DataSet, ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False)
        Dim adp As DbDataAdapter = GetAdapterWithCommandBuilder()
        ' Unlike the two-argument overload, a connection already on the command, for example one
        ' enlisted in a transaction, is kept.
        If dataCommand.Connection Is Nothing Then dataCommand.Connection = DB.CreateConnection
        adp.SelectCommand = dataCommand
        If alsoFillSchema Then
            ' Source schema loads primary keys and column constraints before the data, so the Fill
            ' that follows merges rows by key instead of only appending them.
            adp.FillSchema(ds, SchemaType.Source, srcTable)
        End If
        adp.Fill(ds, srcTable)
    End Sub
    ''' <summary>
    ''' Creates a table named srcTable and delegates to the other overload; the name only becomes
    ''' the DataTable's name and is not used as a mapping lookup.
    ''' </summary>
    Public Function FillDataTable(ByVal dataCommand As DbCommand, ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False, Optional ByVal RemoveConstraint As Boolean = False) As DataTable
        Dim dt As New DataTable(srcTable)
        FillDataTable(dt, dataCommand, alsoFillSchema, RemoveConstraint)
        Return dt
    End Function
    ''' <summary>
    ''' Fills the data table.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <param name="alsoFillSchema">if set to <c>true</c> [also fill schema].</param>
    ''' <remarks></remarks>
    Public Sub FillDataTable(ByVal dt As DataTable, ByVal dataCommand As DbCommand, Optional ByVal alsoFillSchema As Boolean = False, Optional ByVal RemoveConstraint As Boolean = False)
        Using adp As DbDataAdapter = GetAdapterWithCommandBuilder()
            ' True only when this method attached the connection itself, which obliges it to
            ' dispose that connection in Finally; a connection supplied by the caller is left
            ' untouched.
            Dim blnConnectionOpen As Boolean
            If dataCommand.Connection Is Nothing Then
                blnConnectionOpen = True
                dataCommand.Connection = DB.CreateConnection()
            End If

            Try
                adp.SelectCommand = dataCommand
                If alsoFillSchema Then
                    adp.FillSchema(dt, SchemaType.Source)
                End If
                If RemoveConstraint Then
                    ' Clearing the constraints after FillSchema keeps the column types, lengths
                    ' and nullability but drops keys and unique rules, so Fill appends duplicate
                    ' rows instead of merging or rejecting them.
                    dt.Constraints.Clear()
                End If
                adp.Fill(dt)
            Finally
                ' Disposing the connection and setting it back to Nothing returns the command to
                ' the state it arrived in, so the same command can be filled again with a fresh
                ' connection.
                If blnConnectionOpen Then
                    If dataCommand.Connection IsNot Nothing Then
                        dataCommand.Connection.Dispose()
                        dataCommand.Connection = Nothing
                    End If
                End If
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Fills the schema.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <remarks></remarks>
    Public Sub FillSchema(ByVal dt As DataTable, ByVal dataCommand As DbCommand)
        ' Loads only column definitions and keys, and the adapter opens and closes the connection
        ' around the schema query.
        Dim adp As DbDataAdapter = GetAdapterWithCommandBuilder()
        If dataCommand.Connection Is Nothing Then dataCommand.Connection = DB.CreateConnection
        adp.SelectCommand = dataCommand
        adp.FillSchema(dt, SchemaType.Source)
    End Sub
    ''' <summary>
    ''' Fills the schema.
    ''' </summary>
    ''' <param name="dataCommand">The data command.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FillSchema(ByVal dataCommand As DbCommand, Optional ByVal tableName As String = Nothing) As DataTable
        Dim dt As New DataTable
        ' In Visual Basic a Nothing tableName compares equal to String.Empty, so both leave the
        ' DataTable with its default empty name.
        If tableName <> String.Empty Then
            dt.TableName = tableName
        End If
        FillSchema(dt, dataCommand)
        Return dt
    End Function

    ''' <summary>
    ''' Updates the dataset.
    ''' </summary>
    ''' <param name="ds">The ds.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <param name="srcTable">The DST table.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateDataset(ByVal ds As DataSet, ByVal dataCommand As DbCommand, ByVal srcTable As String) As Integer
        ' ds.Tables returns Nothing for an unknown name, and the adapter's Update then throws.
        Return UpdateDataTable(ds.Tables(srcTable), dataCommand)
    End Function
    ''' <summary>
    ''' Updates the data table.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="dataCommand">The data command.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateDataTable(ByVal dt As DataTable, ByVal dataCommand As DbCommand) As Integer
        ' The command builder derives INSERT, UPDATE and DELETE from this select command, so
        ' dataCommand must select from a single table and include its key columns.
        Dim adp As DbDataAdapter = GetAdapterWithCommandBuilder()
        adp.SelectCommand = dataCommand
        ' When the command already carries a transaction, the caller is expected to have set up
        ' its connection, and the update runs inside that transaction with no commit or rollback
        ' here.
        If Not dataCommand.Transaction Is Nothing Then
            Return adp.Update(dt)
        Else
            Dim cn As System.Data.Common.DbConnection
            ' Without a constructor-supplied connection, a new one is opened here and closed in
            ' Finally; a supplied connection is neither opened nor closed here.
            If m_connection Is Nothing Then
                cn = DB.CreateConnection
                adp.SelectCommand.Connection = cn
                cn.Open()
            Else
                adp.SelectCommand.Connection = m_connection
                cn = m_connection
            End If

            Try
                ' A local transaction starts only when none was supplied, and only a local
                ' transaction is committed or rolled back here; a supplied one is left for its
                ' owner to finish.
                If m_transaction Is Nothing Then
                    adp.SelectCommand.Transaction = cn.BeginTransaction
                Else
                    adp.SelectCommand.Transaction = m_transaction
                End If
                Dim records As Integer
                records = adp.Update(dt)
                If m_transaction Is Nothing Then
                    adp.SelectCommand.Transaction.Commit()
                End If
                Return records
            Catch ex As Exception
                ' Rollback is attempted only if BeginTransaction succeeded and the transaction is
                ' local; the caught exception is then thrown again.
                If Not adp.SelectCommand.Transaction Is Nothing Then
                    If m_transaction Is Nothing Then
                        adp.SelectCommand.Transaction.Rollback()
                    End If
                End If
                Throw ex
            Finally
                ' Only a connection created by this method is closed, so a caller's connection
                ' stays open for further work in its transaction.
                If m_connection Is Nothing Then
                    cn.Close()
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Selects the star.
    ''' </summary>
    ''' <param name="schFlds">The SCH FLDS.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SelectStar(ByVal schFlds As DBFieldCollection) As String
        ' Builds only the column list: fields A and B give "SELECT A,B", and the caller appends
        ' FROM. With an empty collection, removing the last character turns "SELECT " into
        ' "SELECT" with no columns.
        Dim sb As New StringBuilder("SELECT ")
        For Each fld As Unique.Utilities.DBField In schFlds
            sb.Append(fld.NameInView & ",")
        Next
        Dim str As String = sb.ToString
        str = str.Substring(0, str.Length - 1)
        Return str
    End Function
    ''' <summary>
    ''' Builds a statement step by step: text is appended in call order, values are queued as named
    ''' parameter items, and BuildDbCommand combines both into one command on the helper's Database.
    ''' </summary>
    Public Class DAOCommandBuilder
        Implements ISQLBuilder
        Private m_daoHelper As DAOHelper
        ''' <summary>
        ''' Keeps items in insertion order, which is the order in which they are bound; with
        ''' positional ? placeholders this order must match the text.
        ''' </summary>
        Private m_clnParameters As List(Of Search.Item)
        ''' <summary>
        ''' Indexes the same items by final parameter name so that duplicates can be detected or
        ''' renamed; AddSQLParameter adds only to the list, so its names are not in this table.
        ''' </summary>
        Private m_hstParameters As System.Collections.Hashtable
        Private m_sqlBuilder As StringBuilder
        Public ReadOnly Property GetSqlQuery As String Implements ISQLBuilder.GetSqlQuery
            Get
                Return m_sqlBuilder.ToString
            End Get
        End Property
        ''' <summary>
        ''' Builds a command without resetting, so the builder keeps its text and parameters, and
        ''' returns the text from DAODataCommand.BaseCommand.GetLastSqlQuery; the command is
        ''' disposed once the text has been taken.
        ''' </summary>
        Public ReadOnly Property GetSQLWithParameters As String
            Get

                Using cmd = BuildDbCommand(False)
                    Return DAODataCommand.BaseCommand.GetLastSqlQuery(cmd)
                End Using
            End Get
        End Property
        Public Sub New(ByVal p_daoHelper As DAOHelper)
            m_daoHelper = p_daoHelper
            Reset()
        End Sub
        ''' <summary>
        ''' Discards all text and parameters; 2048 is only the starting capacity, and the
        ''' StringBuilder grows beyond it.
        ''' </summary>
        Public Sub Reset() Implements ISQLBuilder.Reset
            m_clnParameters = New List(Of Search.Item)
            m_hstParameters = New System.Collections.Hashtable
            m_sqlBuilder = New StringBuilder(2048)
        End Sub
        ''' <summary>
        ''' Adds the raw SQL text.
        ''' </summary>
        ''' <param name="sqlText">The SQL text.</param>
        ''' <remarks></remarks>
        Public Sub AddRawSQLText(ByVal sqlText As String) Implements ISQLBuilder.AddRawSQLText
            m_sqlBuilder.Append(sqlText)

        End Sub
        Public Sub AddCommaToSQLText() Implements ISQLBuilder.AddCommaToSQLText
            m_sqlBuilder.Append(",")
        End Sub
        ''' <summary>
        ''' Reverses the direction of each ORDER BY field: "ORDER BY A, B DESC, C ASC" becomes "
        ''' ORDER BY  A DESC, B, C DESC". The clause is appended, so it lands wherever the builder's
        ''' text currently ends.
        ''' </summary>
        Public Sub AddReverseOrderByClause(ByVal standardOrderByClause As String)
            Dim orderByClauseFields() As String = ReturnOrderByFields(standardOrderByClause, True)
            Dim i As Integer

            Dim descSearch As Integer
            Dim reverseOrderBy, field As String
            For i = LBound(orderByClauseFields) To UBound(orderByClauseFields)
                field = orderByClauseFields(i)
                descSearch = FindOrderKeyword(field, "DESC")

                If (descSearch > 0) Then
                    ' remove the DESC option
                    field = Left(field, descSearch - 1)
                Else
                    ' add the DESC option, replacing any ASC option
                    descSearch = FindOrderKeyword(field, "ASC")
                    If (descSearch > 0) Then
                        field = Left(field, descSearch - 1)
                    End If
                    field = field & " DESC"
                End If

                orderByClauseFields(i) = field
            Next

            reverseOrderBy = Join(orderByClauseFields, ",")

            AddRawSQLText(Space(1))
            AddRawSQLText("ORDER BY")
            AddRawSQLText(Space(1))
            AddRawSQLText(reverseOrderBy)
        End Sub
        ''' <summary>
        ''' Returns the array of field names in order by clause
        ''' </summary>
        ''' <param name="standardOrderByClause">standard OrderBy Clause (ie. "ORDER BY LASTNAME ASC")</param>
        ''' <returns>array of field names in order by clause</returns>   
        ''' <remarks>Does not return the "ORDER BY" of the clause.</remarks>
        Public Function ReturnOrderByFields(ByVal standardOrderByClause As String, ByVal includeDescendingKeywordInResults As Boolean) As String()
            ' InStr is 1-based and compares as text here, so "order by" also matches; if the
            ' keyword is missing, InStr returns 0 and Mid starts at the 8th character, which cuts
            ' the first seven characters from a plain field list.
            Dim whereOrderBy As Integer = InStr(standardOrderByClause, "ORDER BY", CompareMethod.Text)
            Dim orderByString As String = Mid(standardOrderByClause, whereOrderBy + Len("ORDER BY"))
            ' Splits on every comma, so a comma inside a function call such as ISNULL(A, B) also
            ' splits an entry; when the direction is kept, entries keep their leading spaces.
            Dim orderByClauseFields() As String = Split(orderByString, ",", -1, CompareMethod.Binary)
            ' When the direction is not wanted, DESC is removed and the name trimmed, but an ASC
            ' suffix remains: " B ASC" comes back as "B ASC".
            If includeDescendingKeywordInResults = False Then
                Dim descSearch As Integer
                Dim field As String
                Dim i As Integer

                For i = LBound(orderByClauseFields) To UBound(orderByClauseFields)
                    field = orderByClauseFields(i)
                    descSearch = FindOrderKeyword(field, "DESC")

                    If (descSearch > 0) Then
                        ' remove the DESC option
                        field = Left(field, descSearch - 1)
                    End If
                    field = Trim(field)
                    orderByClauseFields(i) = field
                Next
            End If
            Return orderByClauseFields
        End Function
        ''' <summary>
        ''' Returns the 1-based position of the whitespace before the keyword, or 0, to match the
        ''' positions Left expects: for " B DESC" it returns 3, and Left(field, 2) leaves " B". The
        ''' required leading whitespace and the \b stop names such as DESCRIPTION from matching.
        ''' </summary>
        Private Shared Function FindOrderKeyword(ByVal field As String, ByVal keyword As String) As Integer
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(field, "\s+" & keyword & "\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then Return m.Index + 1
            Return 0
        End Function
        ''' <summary>
        ''' Keys are upper-cased so lookups ignore case, and values keep the original text;
        ''' Hashtable.Add throws on a repeated field such as "a" and "A".
        ''' </summary>
        Public Function ReturnOrderByFieldsAsHashtable(ByVal standardOrderByClause As String, ByVal includeDescendingKeywordInResults As Boolean) As System.Collections.Hashtable
            Dim tempArray() As String = ReturnOrderByFields(standardOrderByClause, includeDescendingKeywordInResults)
            Dim retHash As New Hashtable
            For Each s As String In tempArray
                retHash.Add(UCase(s), s)
            Next
            Return retHash
        End Function
        ''' <summary>
        ''' Inserts at a character offset, by default 0, i.e. before all text built so far;
        ''' parameters are not affected.
        ''' </summary>
        Public Sub InsertRawSqlText(ByVal sqlText As String, Optional ByVal index As Integer = 0)
            m_sqlBuilder.Insert(index, sqlText)
        End Sub
        Public Sub AddSqlTopStatement(ByVal recordCount As Integer) Implements ISQLBuilder.AddSqlTopStatement
            AddRawSQLText(ReturnSqlTopStatement(recordCount))
        End Sub
        ''' <summary>
        ''' Always produces SQL Server TOP syntax with spaces on both sides, e.g. 10 gives " TOP
        ''' (10) ", whatever the configured DBType.
        ''' </summary>
        Public Function ReturnSqlTopStatement(ByVal recordCount As Integer) As String Implements ISQLBuilder.ReturnSqlTopStatement
            Return " TOP (" & recordCount & ") "
        End Function

        ''' <summary>
        ''' Adds the SQL expression.
        ''' </summary>
        ''' <param name="fieldName">Name of the field.</param>
        ''' <param name="operator">The operator.</param>
        ''' <param name="parameterValue">The parameter value.</param>
        ''' <param name="parameterDataType">Type of the parameter data.</param>
        ''' <remarks></remarks>
        Public Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType) Implements ISQLBuilder.AddSQLExpression
            ' Dotted names such as T.Col stay unchanged in the SQL text, but the parameter is
            ' named T_Col so the placeholder is a plain identifier; this overload always renames
            ' duplicates.
            If fieldName.Contains(".") Then

                AddSQLExpression(fieldName, [operator], Replace(fieldName, ".", "_"), parameterValue, parameterDataType, True)
            Else
                AddSQLExpression(fieldName, [operator], fieldName, parameterValue, parameterDataType, True)
            End If
        End Sub

        ''' <summary>
        ''' The same as the four-argument form, with the parameter type taken from the value's type
        ''' (as Search.SearchItem does). The value must not be Nothing.
        ''' </summary>
        Public Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object)
            AddSQLExpression(fieldName, [operator], parameterValue, Utilities.Search.DBTypeConverter.ConvertToDbType(parameterValue.GetType()))
        End Sub
        ''' <summary>
        ''' Creates no parameter and puts single spaces around the operator, so pass "IS" or "IS
        ''' NOT" without padding: ("A", "IS NOT") gives "A IS NOT NULL".
        ''' </summary>
        Public Sub AddSQLNullExpression(ByVal fieldName As String, ByVal [operator] As String) Implements ISQLBuilder.AddSQLNullExpression
            AddRawSQLText(fieldName)
            AddRawSQLText(" ")
            AddRawSQLText([operator])
            AddRawSQLText(" NULL")
        End Sub
        ''' <summary>
        ''' Creates the raw SQL text.
        ''' </summary>
        ''' <param name="sqlText">The SQL text.</param>
        ''' <remarks></remarks>
        Public Sub CreateRawSQLText(ByVal sqlText As String) Implements ISQLBuilder.CreateRawSQLText
            ' Unlike AddRawSQLText, this replaces all text built so far with sqlText and drops
            ' every earlier parameter.
            m_sqlBuilder = New StringBuilder(sqlText)
            m_clnParameters = New List(Of Search.Item)
            m_hstParameters = New System.Collections.Hashtable
        End Sub
        ''' <summary>
        ''' Adds the SQL expression.
        ''' </summary>
        ''' <param name="fieldName">Name of the field.</param>
        ''' <param name="operator">The operator.</param>
        ''' <param name="parameterName">Name of the parameter.</param>
        ''' <param name="parameterValue">The parameter value.</param>
        ''' <param name="parameterDataType">Type of the parameter data.</param>
        ''' <param name="renameParameterIfDuplicate">if set to <c>true</c> [rename parameter if duplicate].</param>
        ''' <remarks></remarks>
        Public Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType, Optional ByVal renameParameterIfDuplicate As Boolean = True) Implements ISQLBuilder.AddSQLExpression

            ' Renaming is the default; with it turned off, a name already used throws
            ' DataException instead of being bound again.
            If renameParameterIfDuplicate Then
                parameterName = AddSQLExpression_GetUnusedParameterName(parameterName)
            Else
                If m_hstParameters.Contains(parameterName) Then
                    Throw New DataException("The parameter name, " & parameterName & ", has already been added to the query.")
                End If
            End If
            ' An IS or IS NOT test against DBNull becomes a literal NULL with no parameter, but
            ' only when the operator is exactly " IS " or " IS NOT " with its spaces; any other
            ' spelling, or "=" with DBNull, still binds a parameter. In the NULL case the name
            ' reserved above is not recorded and can be handed out again.
            If parameterValue Is DBNull.Value AndAlso ([operator] = " IS " OrElse [operator] = " IS NOT ") Then
                AddRawSQLText(fieldName)
                AddRawSQLText([operator])
                AddRawSQLText("NULL")
            Else
                Dim si As New Search.Item(parameterName, [operator], parameterValue, parameterDataType)

                ' Recording the name here makes the next identical name resolve to name_1.
                m_hstParameters.Add(parameterName, si)
                m_clnParameters.Add(si)
                ' For field "A", operator " = " and parameter "A" this writes "A = @A" on SQL
                ' Server, "A = :A" on Oracle and "A = ?" on Access or ODBC.
                AddRawSQLText(SQLExpression(fieldName, [operator], parameterName))
            End If
        End Sub


        ''' <summary>
        ''' Writes a column-to-column comparison entirely as text, with optional table prefixes,
        ''' when either compare-to value is set (e.g. "T.A = U.B" with operator " = "). Otherwise it
        ''' writes a parameterised comparison on the field, table-qualified when a table name is
        ''' given and wrapped in the item's SimpleSqlFunction when one is set.
        ''' </summary>
        Public Sub AddSQLExpression(ByVal searchItem As Search.Item) Implements ISQLBuilder.AddSQLExpression
            If Not searchItem.CompareToFieldTableName = String.Empty OrElse Not searchItem.CompareToFieldNameInView = String.Empty Then
                If Not searchItem.TableName = String.Empty Then
                    AddRawSQLText(searchItem.TableName)
                    AddRawSQLText(".")
                End If
                AddRawSQLText(searchItem.FieldName)
                AddRawSQLText(searchItem.SearchOperator)
                If Not searchItem.CompareToFieldTableName = String.Empty Then
                    AddRawSQLText(searchItem.CompareToFieldTableName)
                    AddRawSQLText(".")
                End If
                AddRawSQLText(searchItem.CompareToFieldNameInView)

            Else


                ' A table name becomes a "T.Field" prefix, but the item's own ParameterName is
                ' kept, unlike the four-argument overload, which derives the name from the field.
                If searchItem.TableName = "" Then
                    If searchItem.SimpleSqlFunction = SimpleSqlFunctionType.None Then
                        AddSQLExpression(searchItem.FieldName, searchItem.SearchOperator, searchItem.ParameterName, searchItem.ParameterValue, searchItem.ParameterDataType)
                    Else
                        AddSQLExpression(searchItem.FieldName, searchItem.SearchOperator, searchItem.ParameterName, searchItem.ParameterValue, searchItem.ParameterDataType, searchItem.SimpleSqlFunction)
                    End If
                Else
                    If searchItem.SimpleSqlFunction = SimpleSqlFunctionType.None Then
                        AddSQLExpression(searchItem.TableName & "." & searchItem.FieldName, searchItem.SearchOperator, searchItem.ParameterName, searchItem.ParameterValue, searchItem.ParameterDataType)
                    Else
                        AddSQLExpression(searchItem.TableName & "." & searchItem.FieldName, searchItem.SearchOperator, searchItem.ParameterName, searchItem.ParameterValue, searchItem.ParameterDataType, searchItem.SimpleSqlFunction)
                    End If
                End If
            End If


        End Sub

        ''' <summary>
        ''' Writes only the function name and an opening parenthesis; the caller must close the
        ''' parenthesis.
        ''' </summary>
        Private Sub AddSimpleSqlFunction(searchItem As Search.Item)
            AddRawSQLText(searchItem.SimpleSqlFunction.ToString)
            AddRawSQLText("(")
        End Sub
        Public Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType, ByVal SqlSimpleFunction As SimpleSqlFunctionType, Optional ByVal renameParameterIfDuplicate As Boolean = True) Implements ISQLBuilder.AddSQLExpression

            If renameParameterIfDuplicate Then
                parameterName = AddSQLExpression_GetUnusedParameterName(parameterName)
            Else
                If m_hstParameters.Contains(parameterName) Then
                    Throw New DataException("The parameter name, " & parameterName & ", has already been added to the query.")
                End If
            End If
            ' Same DBNull handling as the overload without a function: the NULL test is written on
            ' the bare field, without the function applied.
            If parameterValue Is DBNull.Value AndAlso ([operator] = " IS " OrElse [operator] = " IS NOT ") Then

                AddRawSQLText(fieldName)
                AddRawSQLText([operator])
                AddRawSQLText("NULL")
            Else
                Dim si As New Search.Item(parameterName, [operator], parameterValue, parameterDataType)

                m_hstParameters.Add(parameterName, si)
                m_clnParameters.Add(si)
                ' The enum member's name becomes the SQL function name: member F, field A and
                ' operator " = " give "F(A) = @A" on SQL Server.
                AddRawSQLText(SQLExpression(fieldName, [operator], parameterName, SqlSimpleFunction))
            End If
        End Sub
        ''' <summary>
        ''' Tries the name, then name_1, name_2 and so on until one is free: with ID and ID_1 taken,
        ''' ID gives ID_2. Only names recorded in m_hstParameters count as taken.
        ''' </summary>
        Private Function AddSQLExpression_GetUnusedParameterName(ByVal originalParameterName As String) As String
            Dim testName As String
            Dim i As Integer = 0

            testName = originalParameterName


            Do While m_hstParameters.Contains(testName)
                i += 1
                testName = originalParameterName & "_" & i.ToString
            Loop

            Return testName
        End Function
        ''' <summary>
        ''' Adds the SQL parameter.
        ''' </summary>
        ''' <param name="parameterName">Name of the parameter.</param>
        ''' <param name="parameterValue">The parameter value.</param>
        ''' <param name="parameterDataType">Type of the parameter data.</param>
        ''' <remarks></remarks>
        Public Sub AddSQLParameter(ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType) Implements ISQLBuilder.AddSQLParameter
            ' Writes only the placeholder and queues the value for binding, with no duplicate-name
            ' check; DAOInsertCommandBuilder uses it for its VALUES list.
            AddRawSQLText(SQLParameterName(parameterName))
            m_clnParameters.Add(New Search.Item(parameterName, String.Empty, parameterValue, parameterDataType))
        End Sub
        ''' <summary>
        ''' Adds the where clause from search group.
        ''' </summary>
        ''' <param name="searchGroup">The search group.</param>
        ''' <param name="p_addWhereClause">if set to <c>true</c> [p_add where clause].</param>
        ''' <remarks></remarks>
        Public Sub AddWhereClauseFromSearchGroup(ByVal searchGroup As Search.Group, Optional ByVal p_addWhereClause As Boolean = True) Implements ISQLBuilder.AddWhereClauseFromSearchGroup
            ' WHERE is written only when the group has at least one sub-group or item.
            If p_addWhereClause AndAlso (searchGroup.Groups.Count > 0 OrElse searchGroup.Items.Count > 0) Then

                AddWhereClause()
            End If
            AddSearchGroup(searchGroup)
        End Sub
        ''' <summary>
        ''' Adds the where clause from search group.
        ''' </summary>
        ''' <param name="searchGroup">The search group.</param>
        ''' <param name="searchKeywordPrefix">The search keyword prefix.</param>
        ''' <remarks></remarks>
        Public Sub AddWhereClauseFromSearchGroup(ByVal searchGroup As Search.Group, ByVal searchKeywordPrefix As Keyword) Implements ISQLBuilder.AddWhereClauseFromSearchGroup
            ' The keyword is written whatever the group holds; Keyword.None writes a single space.
            AddSearchClauseKeyword(searchKeywordPrefix)
            AddSearchGroup(searchGroup)
        End Sub

        Public Sub AddSearchClauseKeyword(ByVal whichKeyword As Search.Keyword) Implements ISQLBuilder.AddSearchClauseKeyword
            Select Case whichKeyword

                Case Search.Keyword.None
                    AddRawSQLText(Space(1))
                Case Search.Keyword.Where
                    AddWhereClause()
                Case Search.Keyword.And
                    AddAndClause()
                Case Search.Keyword.Or
                    AddOrClause()
                Case Else
                    Throw New ApplicationException("Unknown search keyword value: " & whichKeyword.ToString)
            End Select
        End Sub
        ''' <summary>
        ''' Adds the NOLOCK table hint.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub AddNoLock()
            ' SQL Server table hint, meant to be placed directly after a table name.
            AddRawSQLText(" WITH (NOLOCK) ")
        End Sub
        Public Sub AddWhereClause()
            AddRawSQLText(" WHERE ")
        End Sub
        ''' <summary>
        ''' Adds the and clause.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub AddAndClause()
            AddRawSQLText(" AND ")
        End Sub
        ''' <summary>
        ''' Adds the or clause.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub AddOrClause()
            AddRawSQLText(" OR ")
        End Sub
        ''' <summary>
        ''' Adds the from clause.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub AddFromClause()
            AddRawSQLText(" FROM ")
        End Sub
        ''' <summary>
        ''' Adds the search group.
        ''' </summary>
        ''' <param name="searchGroup">The search group.</param>
        ''' <remarks></remarks>
        Private Sub AddSearchGroup(ByVal searchGroup As Search.Group) Implements ISQLBuilder.AddSearchGroup
            ' Parentheses wrap the group only when HasItems is true.
            Dim addParentheses As Boolean = searchGroup.HasItems
            If addParentheses Then
                AddRawSQLText("(")
            End If
            Dim outsideOperator As Integer
            ' Length mark: any text appended beyond it means an earlier operand exists, so the
            ' group's operator goes before the next operand and no AND or OR is ever written
            ' first.
            outsideOperator = m_sqlBuilder.Length

            For Each subGroup As Search.Group In searchGroup.Groups
                If Not subGroup.HasItems Then Continue For

                ' A group with operator AND, sub-groups G1 and G2 and items X and Y renders in the
                ' shape "((G1) AND (G2) AND X AND Y)", with the operator text as
                ' SearchOperator(True) returns it; sub-groups without items are skipped without an
                ' operator.
                If m_sqlBuilder.Length > outsideOperator Then
                    ' more than prefix + one item?
                    AddRawSQLText(searchGroup.SearchOperator(True))
                    outsideOperator = Me.m_sqlBuilder.Length
                End If

                ' The recursive call renders the sub-group with its own operator and parentheses,
                ' so AND/OR nesting follows the group tree.
                AddSearchGroup(subGroup)
            Next
            If searchGroup.Items.Count > 0 Then
                '
                ' If there is more than one item in this group,
                '   add the operator for their common search operator.
                '
                Dim outsideoperator2 As Integer
                ' Separates the items from any sub-groups written before them.
                If m_sqlBuilder.Length > outsideOperator Then
                    AddRawSQLText(searchGroup.SearchOperator(True))
                End If
                outsideoperator2 = m_sqlBuilder.Length
                For Each Item As Search.Item In searchGroup.Items
                    If m_sqlBuilder.Length > outsideoperator2 Then
                        AddRawSQLText(searchGroup.SearchOperator(True))
                    End If
                    AddSQLExpression(Item)
                Next
            End If

            If addParentheses Then AddRawSQLText(")")
        End Sub
        ''' <summary>
        ''' Returns nothing; it writes into this builder an INFORMATION_SCHEMA query for one
        ''' column's maximum character length, to be run through BuildDbCommand, with both names
        ''' bound as parameters.
        ''' </summary>
        Public Sub GetColumnLength(ByVal tableName As String, ByVal columnName As String)
            AddRawSQLText("SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS IC")
            AddWhereClause()
            AddSQLExpression("TABLE_NAME", " = ", CObj(tableName), DbType.String)
            AddAndClause()
            AddSQLExpression("COLUMN_NAME", " = ", CObj(columnName), DbType.String)
        End Sub
        ''' <summary>
        ''' Binds every queued item in list order through DB.AddInParameter and takes the timeout
        ''' from DisplayBuilder.CommandTimeout; the builder's text and parameters are still there
        ''' after the call.
        ''' </summary>
        Public Function BuildDbCommand(Optional ByVal resetAfterBuild As Boolean = True) As DbCommand
            Dim cmd As DbCommand
            cmd = m_daoHelper.DB.GetSqlStringCommand(m_sqlBuilder.ToString)
            cmd.CommandTimeout = DisplayBuilder.CommandTimeout
            For Each si As Search.Item In m_clnParameters
                m_daoHelper.DB.AddInParameter(cmd, si.ParameterName, si.ParameterDataType, si.ParameterValue)
            Next
            Return cmd
        End Function
        Public ReadOnly Property daoHelper As DAOHelper
            Get
                Return m_daoHelper
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return m_sqlBuilder.ToString
        End Function

        Private Function SQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String) As String
            Return fieldName & [operator] & SQLParameterName(parameterName)
        End Function
        Private Function SQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String, ByVal sqlSimpleFunction As Search.SimpleSqlFunctionType) As String
            Return sqlSimpleFunction.ToString & "(" & fieldName & ")" & [operator] & SQLParameterName(parameterName)
        End Function
        ''' <summary>
        ''' Maps a logical name to the configured provider's placeholder; Access and ODBC use a
        ''' positional ?, so the name is dropped and binding depends only on the order of
        ''' m_clnParameters.
        ''' </summary>
        Private Function SQLParameterName(ByVal parameterName As String) As String
            Dim strReturn As String = ""
            Dim DBType As DBField.EnumDBType = m_daoHelper.GetDBType()
            Select Case DBType
                Case DBField.EnumDBType.MSAccess
                    strReturn = "?"
                Case DBField.EnumDBType.Odbc
                    strReturn = "?"
                Case DBField.EnumDBType.Oracle
                    strReturn = ":" & parameterName
                Case DBField.EnumDBType.SQLServer
                    strReturn = "@" & parameterName
                Case Else
                    Throw New UniqueException(String.Format(My.Resources.DataBaseNotSupported, DBType.ToString))
            End Select
            Return strReturn
        End Function
        Private Function SQLExpression(ByVal fieldName As String, ByVal [operator] As String) As String
            Return SQLExpression(fieldName, [operator], fieldName)
        End Function 'SQLExpression

    End Class
    ''' <summary>
    ''' DAOHelper Inner Class for Handling All Inserts
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DAOInsertCommandBuilder
        Private m_daoHelper As DAOHelper
        ''' <summary>
        ''' Replaced by each Reset, so every insert gets its own text and parameters.
        ''' </summary>
        Private m_sqlBuilder As DAOCommandBuilder
        Private m_tableName As String
        Private m_lstParams As List(Of Search.Item)
        ''' <summary>
        ''' Prevents the INSERT text from being written twice into the same inner builder; Reset
        ''' clears it together with the builder and the field list.
        ''' </summary>
        Private m_isInsertBuilt As Boolean = False

        ''' <summary>
        ''' Reset must run after m_daoHelper is assigned, because it passes the helper to the new
        ''' inner builder.
        ''' </summary>
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_tableName As String)
            Me.TableName = p_tableName
            m_daoHelper = p_daoHelper
            Reset()
        End Sub
        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Set(value As String)
                m_tableName = value
            End Set
        End Property
        Public Sub AddField(ByVal fieldName As String, ByVal value As Object, ByVal dataType As DbType)
            ' When the INSERT is written, only the item's FieldName, ParameterName, ParameterValue
            ' and ParameterDataType are read; the operator and table arguments have no effect.
            m_lstParams.Add(New Search.Item(fieldName, "=", value, dataType, "", SimpleSqlFunctionType.None))
        End Sub
        ''' <summary>
        ''' Lets the parameter name differ from the column name.
        ''' </summary>
        Public Sub AddField(ByVal fieldName As String, ByVal parameterName As String, ByVal value As Object, ByVal dataType As DbType)
            m_lstParams.Add(New Search.Item(fieldName, "=", parameterName, value, dataType, "", SimpleSqlFunctionType.None))
        End Sub
        Public Sub AddField(ByVal item As Search.Item)
            m_lstParams.Add(item)
        End Sub
        ''' <summary>
        ''' Writes the column list and then VALUES; a second call throws from the column-clause
        ''' step.
        ''' </summary>
        Public Sub BuildInsertSQL()
            BuildInsertSQLInsertIntoColumnClause()
            BuildInsertSQLValuesClause()
        End Sub
        Private Sub BuildInsertSQLValuesClause()
            ' Writes one placeholder per field in the same order as the column list: fields A and
            ' B give "VALUES (@A,@B) " on SQL Server, and the values are queued in that order too,
            ' as positional ? placeholders require.
            m_sqlBuilder.AddRawSQLText("VALUES")
            m_sqlBuilder.AddRawSQLText(" (")
            Dim isStarted As Boolean = False
            For Each si As Search.Item In m_lstParams
                If isStarted Then
                    m_sqlBuilder.AddCommaToSQLText()
                End If
                m_sqlBuilder.AddSQLParameter(si.ParameterName, si.ParameterValue, si.ParameterDataType)
                isStarted = True
            Next
            m_sqlBuilder.AddRawSQLText(") ")
        End Sub
        Public Sub BuildInsertSQLInsertIntoColumnClause()
            If m_isInsertBuilt Then
                Throw New ApplicationException("Insert SQL is already built.")
            End If
            ' Table T with fields A and B writes "INSERT INTO T (A,B) "; table and field names are
            ' written exactly as given, without quoting.
            m_sqlBuilder.AddRawSQLText("INSERT INTO ")
            m_sqlBuilder.AddRawSQLText(TableName)
            m_sqlBuilder.AddRawSQLText(" (")
            Dim isStarted As Boolean = False
            For Each si As Search.Item In m_lstParams
                If isStarted Then
                    m_sqlBuilder.AddCommaToSQLText()
                End If
                m_sqlBuilder.AddRawSQLText(si.FieldName)
                isStarted = True
            Next
            m_sqlBuilder.AddRawSQLText(") ")
            m_isInsertBuilt = True
        End Sub
        ''' <summary>
        ''' Builds the SQL first if BuildInsertSQL was not called. With resetAfterBuild the fields
        ''' and inner builder are cleared so the next insert starts empty; with False they stay, and
        ''' SQLBuilder can still be inspected.
        ''' </summary>
        Public Function BuildDbCommand(Optional ByVal resetAfterBuild As Boolean = True) As DbCommand
            If Not m_isInsertBuilt Then
                BuildInsertSQL()
            End If
            Dim dbcmd As DbCommand
            dbcmd = m_sqlBuilder.BuildDbCommand(False)

            If resetAfterBuild Then
                Reset()
            End If
            Return dbcmd
        End Function
        Public Sub Reset()
            m_isInsertBuilt = False
            m_sqlBuilder = New DAOCommandBuilder(m_daoHelper)
            m_lstParams = New List(Of Search.Item)
        End Sub
        ''' <summary>
        ''' The inner builder is replaced on every Reset, so a reference taken before
        ''' BuildDbCommand(True) does not show fields added later.
        ''' </summary>
        Public ReadOnly Property SQLBuilder As DAOCommandBuilder
            Get
                Return m_sqlBuilder
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one command parameter by position, so its value can be changed between executions
    ''' without looking it up by name.
    ''' </summary>
    Public Class DAOParameterItem
        Private m_parameterIndex As Integer
        Private m_dbCommand As DbCommand
        Private m_parameter As DbParameter

        Private Property Index As Integer
            Get
                Return m_parameterIndex
            End Get
            Set(value As Integer)
                m_parameterIndex = value
            End Set
        End Property

        Public Sub New(ByVal p_parameterIndex As Integer)
            Index = p_parameterIndex
        End Sub
        ''' <summary>
        ''' Setting Command looks up the parameter at Index at once, so the command must already
        ''' contain it, and an index out of range throws here; Value can be used only after Command
        ''' has been set.
        ''' </summary>
        Public Property Command As DbCommand
            Get
                Return m_dbCommand
            End Get
            Set(value As DbCommand)
                m_dbCommand = value
                Parameter = Command.Parameters.Item(Index)
            End Set
        End Property

        Private Property Parameter As DbParameter
            Get
                Return m_parameter
            End Get
            Set(value As DbParameter)
                m_parameter = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the looked-up parameter directly, so the next execution of the command
        ''' sees a new value.
        ''' </summary>
        Public Property Value As Object
            Get
                Return Parameter.Value

            End Get
            Set(value As Object)
                Parameter.Value = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Shared helpers that read the whole of a schema's table or view.
    ''' </summary>
    Public Class StandardData

        ''' <summary>
        ''' The order clause is appended with no separating space, so it must begin with one, e.g. "
        ''' ORDER BY NAME"; the table or view name is written unquoted.
        ''' </summary>
        Public Shared Function GetCommandFromSchema(ByVal daoHelper As DAOHelper, ByVal schema As IClsDatabaseSchema, Optional ByVal OrderByClause As String = Nothing) As DbCommand
            Dim bld As New DAOCommandBuilder(daoHelper)
            bld.AddRawSQLText("SELECT * FROM ")
            bld.AddRawSQLText(DirectCast(schema, Utilities.IClsDataDefinition).TableOrViewName)
            If OrderByClause Is Nothing = False Then
                bld.AddRawSQLText(OrderByClause)
            End If
            Return bld.BuildDbCommand()
        End Function
        ''' <summary>
        ''' Runs the query through the Database, which handles its own connection, and names the
        ''' result after the table or view so that it matches the schema.
        ''' </summary>
        Public Shared Function GetTableFromSchema(ByVal daoHelper As DAOHelper, ByVal schema As IClsDatabaseSchema, Optional ByVal OrderByClause As String = Nothing) As DataTable
            Dim cmd As DbCommand = GetCommandFromSchema(daoHelper, schema, OrderByClause)
            Dim dt As DataTable
            ' The first table of the returned DataSet holds the SELECT * rows.
            dt = daoHelper.DB.ExecuteDataSet(cmd).Tables(0)
            dt.TableName = DirectCast(schema, Utilities.IClsDataDefinition).TableOrViewName
            Return dt
        End Function
    End Class

#Region " Dispose Pattern "

        ''' <summary>
        ''' Guards against disposing twice; it is set after the first call whether or not disposing
        ''' is True.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ''' <summary>
        ''' Disposes the transaction before its connection; both came from the constructor, so the
        ''' caller who passed them in must not use them after the helper is disposed.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If ExistingTransaction IsNot Nothing Then
                        ExistingTransaction.Dispose()
                    End If
                    If ExistingConnection IsNot Nothing Then
                        ExistingConnection.Dispose()
                    End If

                End If
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            ' No finalizer is declared in this class, so suppressing finalization only matters for
            ' a subclass that adds one.
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region


End Class

#End Region
