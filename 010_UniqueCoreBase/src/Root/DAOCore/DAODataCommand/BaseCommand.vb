' Provides the shared life cycle of a data command built through an ICommandBuilder. A constructor
' stores the connection or DAO manager through BaseCommandManager. Initialize then attaches a
' query description and runs the InitProperties hook. InitCommand asks the subclass to fill a
' builder in ConfigureBuilder and keeps the resulting DbCommand, and the Execute methods run that
' stored command through the DAO manager's ExecutionManager, so InitCommand must run first.
' AddSelectClause, AddWhere and AddOrderBy turn the shared ArgsBaseQueryInfo into SQL for
' subclasses that call them, and the shared helpers render any command as a readable SQL script.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase.DAO


Namespace Root.DAOCore.DAODataCommand
    ''' <summary>
    ''' Classe qui gere la commande
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class BaseCommand
        Inherits BaseCommandManager
        ''' <summary>
        ''' Query description shared with subclasses; Initialize replaces a Nothing argument with a
        ''' new instance, so after construction it is always set.
        ''' </summary>
        Private m_queryInfo As ArgsBaseQueryInfo
        Private _dbCmd As System.Data.Common.DbCommand
        Protected MustOverride Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        Public Sub New()
            Me.Initialize()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.Initialize()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand, p_queryInfo As ArgsBaseQueryInfo)
            MyBase.New(e)
            Me.Initialize(p_queryInfo)
        End Sub

        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.Initialize()
        End Sub

        Public Sub New(manager As IDAOManager)
            MyBase.New(manager)
            Me.Initialize()
        End Sub

        ''' <summary>
        ''' Runs inside every constructor after the base manager is set. The InitProperties hook
        ''' runs before the optional automatic build, so overrides can prepare QueryInfo that
        ''' ConfigureBuilder reads. Because this happens during base construction, fields that a
        ''' derived class assigns in its own constructor body are not yet set here.
        ''' </summary>
        Private Sub Initialize(Optional p_queryInfo As ArgsBaseQueryInfo = Nothing)
            If (p_queryInfo Is Nothing) Then p_queryInfo = New ArgsBaseQueryInfo
            Me.QueryInfo = p_queryInfo
            InitProperties()
            If Me.AutoInitCommand Then Me.InitCommand()
        End Sub

        Protected Overridable Sub InitProperties()
        End Sub

        Protected Property QueryInfo() As ArgsBaseQueryInfo
            Get
                Return m_queryInfo
            End Get
            Private Set(value As ArgsBaseQueryInfo)
                m_queryInfo = value
            End Set
        End Property

        Protected Overridable Sub BeforeInitCommand()
        End Sub

        ''' <summary>
        ''' False by default, so a subclass either overrides this to build during construction or
        ''' calls InitCommand itself, as SimpleCommand, StandardPagedQuery and StandardTotalQuery
        ''' do.
        ''' </summary>
        Protected Overridable ReadOnly Property AutoInitCommand() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the command from scratch. The previous DbCommand is disposed, a new builder
        ''' comes from the connection manager (or the DAO manager when there is none), and
        ''' ConfigureBuilder writes the SQL and parameters. Calling it again after QueryInfo changes
        ''' picks up the new clauses.
        ''' </summary>
        Public Sub InitCommand()
            BeforeInitCommand()
            DisposeCommand()
            Dim builder As ICommandBuilder = CreateBuilder()
            ConfigureBuilder(builder)
            Me.m_dbCommand = CreateCommand(builder)
        End Sub

        ''' <summary>
        ''' Runs the command built by InitCommand; the callers in this folder close the returned
        ''' reader with Using.
        ''' </summary>
        Protected Function ExecuteReader() As DbDataReader
            Return Me.DAOManager.ExecutionManager.ExecuteReader(Me.m_dbCommand)
        End Function

        Protected Function ExecuteNonQuery() As Integer
            Return Me.DAOManager.ExecutionManager.ExecuteNonQuery(Me.m_dbCommand)
        End Function

        Protected Function ExecuteScalar() As Object
            Return Me.DAOManager.ExecutionManager.ExecuteScalar(Me.m_dbCommand)
        End Function

        Protected Property m_dbCommand() As System.Data.Common.DbCommand
            Get
                Return _dbCmd
            End Get
            Set(value As System.Data.Common.DbCommand)
                _dbCmd = value
            End Set
        End Property

        ''' <summary>
        ''' Positions follow the order in which ConfigureBuilder added parameters;
        ''' StandardPagedQuery keeps such indexes for its row bounds.
        ''' </summary>
        Protected Overloads Sub SetParameter(ByVal position As Integer, ByVal value As Object)
            Me.m_dbCommand.Parameters(position).Value = value
        End Sub


        Private Function CreateCommand(ByVal sqlBuilder As ICommandBuilder) As System.Data.Common.DbCommand
            Return sqlBuilder.BuildDbCommand(True)
        End Function


        Protected Overloads Overrides Sub DoDispose()
            DisposeCommand()
        End Sub

        Private Sub DisposeCommand()
            ' Called before each rebuild and on dispose, so at most one command is held at a time.
            ObjectHelper.DisposeExistingObject(m_dbCommand)
        End Sub

        ''' <summary>
        ''' Must be call after the command changed of connection manager
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub AfterConnectionSet()
            ' A non-Nothing manager relinks the command to itself. Setting the manager to Nothing
            ' clears the command's transaction and connection, so the command no longer points at
            ' the old ones.
            If Me.m_dbCommand IsNot Nothing Then
                If Me.ConnectionManager IsNot Nothing Then
                    Me.ConnectionManager.LinkToCommand(Me.m_dbCommand)
                ElseIf Me.m_dbCommand.Connection IsNot Nothing Then
                    Me.m_dbCommand.Transaction = Nothing
                    Me.m_dbCommand.Connection = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Does nothing when there is no QueryInfo or no default sort list.
        ''' </summary>
        Protected Overridable Sub AddOrderBy(ByVal sqlBuilder As ICommandBuilder)
            If Me.QueryInfo Is Nothing Then Return
            If Me.QueryInfo.OrderByDefaultList Is Nothing Then Return
            sqlBuilder.AddOrderByFromSortList(Me.QueryInfo.OrderByDefaultList)
        End Sub

        Protected Overridable Sub AddWhere(ByVal sqlBuilder As ICommandBuilder)
            If Me.QueryInfo Is Nothing Then Return
            If Me.QueryInfo.SearchGroup Is Nothing Then Return
            sqlBuilder.AddWhereClauseFromSearchGroup(Me.QueryInfo.SearchGroup)
        End Sub

        ''' <summary>
        ''' With no field list, or an empty one, the clause falls back to SELECT *.
        ''' </summary>
        Protected Overridable Sub AddSelectClause(ByVal sqlBuilder As ICommandBuilder)
            If Me.QueryInfo.SelectClauseDefaultList Is Nothing OrElse Me.QueryInfo.SelectClauseDefaultList.Count = 0 Then
                sqlBuilder.AddSelectClause()
                sqlBuilder.AddRawSQLText(" * ")
            Else
                sqlBuilder.AddSelectClauseWithFieldList(Me.QueryInfo.SelectClauseDefaultList, False)
            End If
        End Sub

        Public ReadOnly Property LastSqlQuery() As String
            Get
                Return BaseCommand.GetLastSqlQuery(Me.m_dbCommand)
            End Get
        End Property

        Public Shared Function GetLastSqlQuery(cmd As DbCommand) As String
            Dim result As StringBuilder
            If (cmd Is Nothing) Then
                Return String.Empty
            End If
            result = New StringBuilder()
            For Each x As DbParameter In cmd.Parameters
                result.Append("DECLARE ")
                result.Append(x.ParameterName)
                result.Append(" ")
                result.Append(ToSqlTypeString(x.DbType))
                result.AppendLine(";")
                result.Append("SET ")
                result.Append(x.ParameterName)
                result.Append(" = ")
                result.Append(QualifiedValue(x))
                result.AppendLine(";")
            Next

            result.Append(cmd.CommandText)
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Returns the value in a string SQL qualified
        ''' For string: aaa become en 'aaa'
        ''' For number 123 become 123
        ''' </summary>
        ''' <param name="parameter"></param>
        ''' <returns></returns> 
        Public Shared Function QualifiedValue(parameter As DbParameter) As String
            ' Types mapped to character, date, time, GUID or binary SQL types get a single-quote
            ' delimiter; numeric, bit and variant values stay bare, so Int32 123 renders as 123.
            Dim separator As String
            Select Case ToSqlType(parameter.DbType)
                Case SqlDbType.Char : separator = "'"
                Case SqlDbType.DateTime : separator = "'"
                Case SqlDbType.NChar : separator = "'"
                Case SqlDbType.NText : separator = "'"
                Case SqlDbType.NVarChar : separator = "'"
                Case SqlDbType.UniqueIdentifier : separator = "'"
                Case SqlDbType.Text : separator = "'"
                Case SqlDbType.VarBinary : separator = "'"
                Case SqlDbType.VarChar : separator = "'"
                Case SqlDbType.Date : separator = "'"
                Case SqlDbType.Time : separator = "'"
                Case SqlDbType.DateTime2 : separator = "'"
                Case SqlDbType.DateTimeOffset : separator = "'"
                Case Else
                    separator = String.Empty
            End Select

            ' Byte arrays return early as a 0x hexadecimal literal, so the quote chosen above is
            ' not applied; the bytes 1 and 255 give 0x01FF.
            If TypeOf parameter?.Value Is Byte() Then
                Return "0x" & BitConverter.ToString(CType(parameter.Value, Byte())).Replace("-", "")
            End If
            ' Invariant culture keeps decimal points as dots whatever the thread culture; a
            ' Nothing value becomes an empty string, which a quoted type renders as ''.
            Dim result As String = Convert.ToString(parameter?.Value, CultureInfo.InvariantCulture)
            ' Dates use an ISO 8601 form with milliseconds, so the text does not depend on
            ' culture.
            If TypeOf parameter?.Value Is Date Then
                result = CDate(parameter.Value).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", CultureInfo.InvariantCulture)
            End If
            If String.IsNullOrEmpty(result) Then
                result = String.Empty
            End If

            ' Embedded quotes are doubled, so a'b becomes 'a''b'.
            If Not String.IsNullOrEmpty(separator) Then
                result = result.Replace(separator, separator + separator)
            End If

            Return separator + result + separator
        End Function

        ''' <summary>
        ''' Returns the database specific type convert from a gereric type name, this function need to be tested with other non Sql Server DAO
        ''' </summary>
        ''' <param name="generalType">Generic type name to convert</param>
        ''' <returns>The database specific type on success, SqlDbType.Variant otherwise</returns>
        ''' <remarks></remarks>
        Public Shared Function ToSqlType(generalType As DbType) As SqlDbType
            ' Every DbType listed in the Select assigns a value, so this initial value is
            ' replaced; unlisted types end as Variant. Some mappings widen: Double and Single
            ' become Decimal, unsigned integers take the next larger signed type, and all string
            ' kinds, including Xml, become NVarChar.
            Dim linkedType As SqlDbType = SqlDbType.NVarChar

            Select Case generalType
                Case DbType.AnsiString : linkedType = SqlDbType.NVarChar
                Case DbType.Binary : linkedType = SqlDbType.VarBinary
                Case DbType.Byte : linkedType = SqlDbType.TinyInt
                Case DbType.Boolean : linkedType = SqlDbType.Bit
                Case DbType.Currency : linkedType = SqlDbType.Decimal
                Case DbType.Date : linkedType = SqlDbType.DateTime
                Case DbType.DateTime : linkedType = SqlDbType.DateTime
                Case DbType.Decimal : linkedType = SqlDbType.Decimal
                Case DbType.Double : linkedType = SqlDbType.Decimal
                Case DbType.Guid : linkedType = SqlDbType.UniqueIdentifier
                Case DbType.Int16 : linkedType = SqlDbType.SmallInt
                Case DbType.Int32 : linkedType = SqlDbType.Int
                Case DbType.Int64 : linkedType = SqlDbType.BigInt
                Case DbType.Object : linkedType = SqlDbType.Variant
                Case DbType.SByte : linkedType = SqlDbType.SmallInt
                Case DbType.Single : linkedType = SqlDbType.Decimal
                Case DbType.String : linkedType = SqlDbType.NVarChar
                Case DbType.Time : linkedType = SqlDbType.DateTime
                Case DbType.UInt16 : linkedType = SqlDbType.Int
                Case DbType.UInt32 : linkedType = SqlDbType.BigInt
                Case DbType.UInt64 : linkedType = SqlDbType.BigInt
                Case DbType.VarNumeric : linkedType = SqlDbType.Decimal
                Case DbType.AnsiStringFixedLength : linkedType = SqlDbType.NVarChar
                Case DbType.StringFixedLength : linkedType = SqlDbType.NVarChar
                Case DbType.Xml : linkedType = SqlDbType.NVarChar
                Case DbType.DateTime2 : linkedType = SqlDbType.DateTime
                Case DbType.DateTimeOffset : linkedType = SqlDbType.DateTimeOffset
                Case Else
                    linkedType = SqlDbType.Variant
            End Select

            Return linkedType
        End Function

        ''' <summary>
        ''' Returns the database specific type name convert from a gereric type name, this function need to be tested with other non Sql Server DAO
        ''' </summary>
        ''' <param name="generalType">Generic type name to convert</param>
        ''' <returns>The database specific type name</returns>
        ''' <remarks></remarks>
        Public Shared Function ToSqlTypeString(generalType As DbType) As String
            ' NVarChar and VarBinary get a (MAX) length in the declaration. DbType.Int32 gives
            ' Int, while DbType.String gives NVarChar(MAX).
            Dim sqlType = ToSqlType(generalType)
            If sqlType = SqlDbType.NVarChar Then Return sqlType.ToString & "(MAX)"
            If sqlType = SqlDbType.VarBinary Then Return sqlType.ToString & "(MAX)"
            Return sqlType.ToString
        End Function

    End Class
End Namespace
