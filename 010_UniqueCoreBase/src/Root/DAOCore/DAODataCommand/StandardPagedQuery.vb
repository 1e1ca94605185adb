' Pages a DTO query by wrapping it in a row-numbered subquery. The inner SELECT lists the DTO
' fields plus a RowNumber computed from the sort list, filtered by the search group. The outer
' SELECT keeps only rows whose number falls between two parameters, ordered by RowNumber. The
' command is built once in the constructor; LoadPagedData and FillPagedTable only rewrite the two
' range parameters from the page number and PageSize before running it.
Imports System.Data.Common
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.DTO.Reflection.Utility
Imports Unique.Utilities
Imports Unique.CoreBase.DAO

Namespace Root.DAOCore.DAODataCommand
    ''' <summary>
    ''' A simple base class to query a DTO type on paged data.
    ''' </summary>
    ''' <typeparam name="DTOType">The DTO type to query data</typeparam>
    Public Class StandardPagedQuery(Of DTOType As {New, IDTOBase})
        Inherits BaseManagedQuery(Of DTOType)
        Private Const mc_defaultPageSize As UInt16 = 50

        ''' <summary>
        ''' Read when the page bounds are set, not when the command is built, so it can change
        ''' between calls.
        ''' </summary>
        Public Property PageSize As Integer

        ''' <summary>
        ''' Parameter positions returned by the builder for the lower and upper RowNumber bounds,
        ''' used by SetPageNumber.
        ''' </summary>
        Private m_posFirstRow As Integer
        Private m_posLastRow As Integer

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand, p_queryInfo As ArgsBaseQueryInfo)
            MyBase.New(e, p_queryInfo)
            Me.InitProperties()
        End Sub

        Public Sub New(cnx As IConnectionManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
        End Sub

        Public Sub New(manager As IDAOManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
        End Sub


        ''' <summary>
        ''' Order matters: the sort list must exist before InitCommand because the inner query
        ''' numbers rows by it. The select list was already filled by BaseManagedQuery during base
        ''' construction.
        ''' </summary>
        Private Sub InitProperties()
            Me.SetDefaultOrderByListIfNeeded()
            Me.PageSize = mc_defaultPageSize
            Me.InitCommand()
        End Sub

        Private Sub SetDefaultOrderByListIfNeeded()
            If Me.QueryInfo.OrderByDefaultList IsNot Nothing AndAlso Me.QueryInfo.OrderByDefaultList.Count > 0 Then Return
            Me.QueryInfo.OrderByDefaultList = Me.CreateDefaultOrderByList()
        End Sub
        Protected Function CreateDefaultOrderByList() As List(Of SortItem)
            Return DTOAttributeValue.GetDefaultSortList(GetType(DTOType))
        End Function

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            Me.AddOuterSelectFromClause(sqlBuilder)
            Me.AddInnerQuery(sqlBuilder)
            sqlBuilder.AddWhereClause()
            ' The initial bounds 0 and 50 keep rows numbered 1 to 50 until SetPageNumber writes
            ' new values.
            m_posFirstRow = sqlBuilder.AddSQLExpression(Me.RowNumberFieldName, ">", 0, DbType.Int32).Value
            sqlBuilder.AddAndClause()
            m_posLastRow = sqlBuilder.AddSQLExpression(Me.RowNumberFieldName, "<=", 50, DbType.Int32).Value
            sqlBuilder.AddRawSQLText(" ORDER BY ")
            sqlBuilder.AddRawSQLText(Me.RowNumberFieldName)
            sqlBuilder.AddRawSQLText(" ")
        End Sub

        Protected Sub SetPageNumber(p_pageNumber As Integer)
            ' Page numbers start at 1. Page 3 with PageSize 50 keeps rows numbered above 100 and
            ' up to 150, that is rows 101 to 150.
            Me.m_dbCommand.Parameters(m_posFirstRow).Value = (p_pageNumber - 1) * Me.PageSize
            Me.m_dbCommand.Parameters(m_posLastRow).Value = (p_pageNumber) * Me.PageSize
        End Sub

        Private Sub AddOuterSelectFromClause(sqlBuilder As ICommandBuilder)
            Dim outerFieldList As List(Of ISelectField) = New List(Of ISelectField)
            ' Outer fields are re-expressed against the InnerQuery alias so they refer to the
            ' subquery's columns.
            For Each fi As ISelectField In Me.QueryInfo.SelectClauseDefaultList
                outerFieldList.Add(fi.CreateFromNameAsForOuterQuery(mc_InnerQueryName))
            Next
            sqlBuilder.AddSelectClauseWithFieldList(outerFieldList, False)
            sqlBuilder.AddFromClause()
        End Sub

        Private Const mc_InnerQueryName As String = "InnerQuery"

        Private Sub AddInnerQuery(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText("(")
            Me.AddInnerQuery_DoAdd(sqlBuilder)
            sqlBuilder.AddRawSQLText(")")
            sqlBuilder.AddRawSQLText(" AS ")
            sqlBuilder.AddRawSQLText(mc_InnerQueryName)
            sqlBuilder.AddRawSQLText(" ")
        End Sub

        ''' <summary>
        ''' Overrides can change what goes inside the subquery; AddInnerQuery still wraps the result
        ''' in parentheses and the alias.
        ''' </summary>
        Protected Overridable Sub AddInnerQuery_DoAdd(sqlBuilder As ICommandBuilder)
            Me.AddInnerSelectClause(sqlBuilder)
            Me.AddInnerFromClause(sqlBuilder)
            Me.AddWhere(sqlBuilder)
        End Sub

        ''' <summary>
        ''' Adds a WHERE clause from the search group through QueryInfo; AddWhere ignores the
        ''' returned flag.
        ''' </summary>
        Protected Overridable Function TryAddWhere(sqlBuilder As ICommandBuilder) As Boolean
            Return Me.QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Search.Keyword.Where)
        End Function

        Protected Overrides Sub AddWhere(sqlBuilder As ICommandBuilder)
            Me.TryAddWhere(sqlBuilder)
        End Sub

        ''' <summary>
        ''' The comma separates the DTO fields from the RowNumber column computed from the sort
        ''' list.
        ''' </summary>
        Protected Sub AddInnerSelectClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClauseWithFieldList(Me.QueryInfo.SelectClauseDefaultList)
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRowNumber(Me.QueryInfo.OrderByDefaultList, Me.RowNumberFieldName)
        End Sub

        Protected Overridable Sub AddInnerFromClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Me.TableOrViewName)
        End Sub

        Protected ReadOnly Property RowNumberFieldName As String
            Get
                Return "RowNumber"
            End Get
        End Property

        Public Function LoadPagedData(pageNumber As Integer) As List(Of DTOType)
            ' Bounds are set before execution, so each call can request any page from the same
            ' command.
            Me.SetPageNumber(pageNumber)
            Using readerData As DbDataReader = Me.ExecuteReader()
                Me.InitTransferHelper(readerData)
                Return Me.TransferHelper.LoadAllRecords()
            End Using
        End Function

        Public Function FillPagedTable(pageNumber As Integer, Optional alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False) As DataTable
            Me.SetPageNumber(pageNumber)
            Return FillTable(alsoFillSchema, removeConstrants)
        End Function


    End Class
End Namespace
