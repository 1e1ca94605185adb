' Deletes the row of DTOType's table whose GUID column equals a given Guid, with any QueryInfo
' search group ANDed on. Construction builds the command once and keeps the Guid parameter's
' position in m_posGuid. Each Delete writes the Guid into that parameter and returns the affected
' row count without checking it.
Namespace Root.DAOCore.DAODataCommand
  Public Class StandardDeleteSingle(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase})

    Inherits BaseManagedQuery(Of DTOType)
    Implements IStandardDeleteByGuid

    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager, p_queryInfo)
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
      InitProperties()
    End Sub

    'This is confusing in light of ArgsBaseDataCommand
    Public Sub New(ByVal cnx As IConnectionManager)
      ' Supplies a QueryInfo from ArgsBaseQueryInfo.NewWithLists, whereas every other constructor
      ' with a connection or manager takes one from the caller.
      Me.New(New ArgsBaseDataCommand With {.Connection = cnx}, ArgsBaseQueryInfo.NewWithLists)
    End Sub

    Public Sub New(ByVal cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand With {.Connection = cnx}, p_queryInfo)
    End Sub

    Public Sub New(ByVal manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand With {.DAOManager = manager}, p_queryInfo)
    End Sub

    Private Sub InitProperties()
      InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddRawSQLText("DELETE ")
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName)

      sqlBuilder.AddWhereClause()

      m_posGuid = sqlBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid).Value

      ' Extra criteria are appended only when the search group is not empty, leaving the plain
      ' form "WHERE GUID = ?".
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Search.Keyword.And)
    End Sub

    Protected Sub SetRecordGuid(ByVal recordGuid As Guid)
      m_dbCommand.Parameters(m_posGuid).Value = recordGuid
    End Sub
    Private m_posGuid As Integer

    Public Function Delete(ByVal recordGuid As Guid) As Integer Implements IStandardDeleteByGuid.Delete
      SetRecordGuid(recordGuid)

      ' A count of zero is handed back to the caller rather than raised.
      Return Me.DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
    End Function

  End Class


End Namespace
