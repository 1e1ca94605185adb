' The base for paged list queries. ConfigureBuilder assembles the SQL by calling the subclass
' hooks in a fixed order: AddSelectText, then AddFromClause with the stored search criteria, then
' AddOuterGroupBy. When the page number is positive, it wraps the query in a row_number subquery
' and keeps only that page's rows. The constructor stores the criteria and paging values before
' the optional InitCommand call, so they are already in place for it.
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore

Public MustInherit Class QueryCommandBase(Of DTO As {New, IDTOBase})
    Inherits DAODataCommand.StandardLoadByCriteria(Of DTO)

    Private _srchCriteria As Utilities.Search.SearchGroup
    Private _pageNumber As Integer
    Private _pageSize As Integer

    Protected MustOverride Sub AddFromClause(ByVal sqlBuilder As ICommandBuilder, ByVal srchCriteria As Utilities.Search.SearchGroup)
    Protected MustOverride Sub AddSelectText(ByVal sqlBuilder As ICommandBuilder)
    Protected Overrides Sub InitProperties()
    End Sub

    Protected Overridable Function GetRowNumberOrderBy() As String
        'Default
        Return "(select null)"

    End Function

    Protected Overridable Sub AddOuterGroupBy(ByVal sqlBuilder As ICommandBuilder)
        'By Default, does Nothing
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        ' A page number of 0 or below means no paging: a plain select with no wrapper and no row
        ' filter.
        If Me._pageNumber > 0 Then
            sqlBuilder.AddRawSQLText("select a.* from (")
        End If

        sqlBuilder.AddRawSQLText("select ")

        If Me._pageNumber > 0 Then
            ' The trailing comma means AddSelectText's column list must follow directly. The
            ' default "(select null)" sets no ordering, so pages are not stable unless
            ' GetRowNumberOrderBy is overridden.
            sqlBuilder.AddRawSQLText(String.Format("row_number() over(order by {0}) as rownumber,", GetRowNumberOrderBy))
        End If

        AddSelectText(sqlBuilder)

        AddFromClause(sqlBuilder, Me._srchCriteria)
        AddOuterGroupBy(sqlBuilder)

        If Me._pageNumber > 0 Then
            ' For example, page 3 with size 20 gives rows 41 to 60, and page 1 gives rows 1 to
            ' pageSize.
            Dim startRecord As Integer = (Me._pageNumber - 1) * Me._pageSize + 1
            Dim endRecord As Integer = Me._pageNumber * Me._pageSize

            sqlBuilder.AddRawSQLText(String.Format(") a where a.rownumber between {0} and {1}", startRecord, endRecord))


        End If

    End Sub

    Public Sub New(ByVal srch As Utilities.Search.SearchGroup, ByVal pgeNumber As Integer, ByVal pgeSize As Integer)
        Me.New(srch, pgeNumber, pgeSize, True)
    End Sub

    ''' <summary>
    ''' Passing initCommand as False skips InitCommand here, leaving the caller to run it later.
    ''' </summary>
    Public Sub New(ByVal srch As Utilities.Search.SearchGroup, ByVal pgeNumber As Integer, ByVal pgeSize As Integer, ByVal initCommand As Boolean)
        Me._srchCriteria = srch
        Me._pageNumber = pgeNumber
        Me._pageSize = pgeSize

        If initCommand Then Me.InitCommand()
    End Sub

End Class
