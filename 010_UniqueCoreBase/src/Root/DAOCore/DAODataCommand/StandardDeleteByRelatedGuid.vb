' Deletes rows of DTOType's table whose column, named by SearchGuidFieldName, equals a given Guid,
' optionally narrowed by the QueryInfo search group joined with AND. Assigning SearchGuidFieldName
' runs InitCommand, which rebuilds the command and stores the Guid parameter's position in
' m_posGuid. Delete then fills that parameter, executes, and returns the affected row count, which
' may be zero or many.
Namespace Root.DAOCore.DAODataCommand
  Public Class StandardDeleteByRelatedGuid(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase})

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

    Public Sub New(cnx As IConnectionManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand With {.Connection = cnx}, p_queryInfo)
    End Sub

    Public Sub New(manager As IDAOManager, ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(New ArgsBaseDataCommand With {.DAOManager = manager}, p_queryInfo)
    End Sub

    Public Property SearchGuidFieldName As String
      Get
        Return m_searchGuidFieldName
      End Get
      Set(value As String)
        m_searchGuidFieldName = value
        ' Each assignment rebuilds the command, so the name must be set before Delete. A later
        ' change takes effect on the next Delete.
        InitCommand()
      End Set
    End Property
    Private m_searchGuidFieldName As String

    ''' <summary>
    ''' Left empty, so the constructors' InitProperties calls do not build the command here;
    ''' assigning SearchGuidFieldName does.
    ''' </summary>
    Protected Overrides Sub InitProperties()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddRawSQLText("DELETE ")
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName)

      sqlBuilder.AddWhereClause()

      ' Guid.Empty is only a placeholder value; SetRecordGuid overwrites it before each execution.
      m_posGuid = sqlBuilder.AddSQLExpression(SearchGuidFieldName, "=", Guid.Empty, DbType.Guid).Value

      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Search.Keyword.And)
    End Sub

    Protected Sub SetRecordGuid(ByVal recordGuid As Guid)
      m_dbCommand.Parameters(m_posGuid).Value = recordGuid
    End Sub
    Private m_posGuid As Integer

    Public Function Delete(ByVal recordGuid As Guid) As Integer Implements IStandardDeleteByGuid.Delete
      SetRecordGuid(recordGuid)

      Return Me.DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
    End Function

    Public Shared Function Delete(ByVal recordGuid As Guid, ByVal searchGuidFieldName As String) As Integer
      ' The temporary instance exists for this one delete and is disposed when the Using ends.
      Using o As New StandardDeleteByRelatedGuid(Of DTOType)
        o.SearchGuidFieldName = searchGuidFieldName

        Return o.Delete(recordGuid)
      End Using
    End Function
  End Class


End Namespace
