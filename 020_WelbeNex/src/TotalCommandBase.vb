' The count counterpart of QueryCommandBase. ConfigureBuilder writes "select count(*)", and the
' subclass's AddFromClause appends the FROM and filtering from the stored criteria. There is no
' paging or grouping, so the total covers every matching row.
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore

Public MustInherit Class TotalCommandBase(Of DTO As {New, IDTOBase})
    Inherits DAODataCommand.StandardTotalQuery(Of DTO)

    Private _srchCriteria As Utilities.Search.SearchGroup

    Protected MustOverride Sub AddFromClause(ByVal sqlBuilder As ICommandBuilder, ByVal srchCrieria As Utilities.Search.SearchGroup)
    Protected Overrides Sub InitProperties()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        sqlBuilder.AddRawSQLText("select count(*)")
        AddFromClause(sqlBuilder, Me._srchCriteria)
    End Sub

    Public Sub New(ByVal srch As Utilities.Search.SearchGroup)
        Me.New(srch, True)
    End Sub

    ''' <summary>
    ''' The criteria are stored first; initCommand as False leaves InitCommand to the caller.
    ''' </summary>
    Public Sub New(ByVal srch As Utilities.Search.SearchGroup, ByVal initCommand As Boolean)
        Me._srchCriteria = srch
        If initCommand Then Me.InitCommand()
    End Sub

End Class
