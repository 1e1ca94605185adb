' Reads at most one DTOType row by its GUID column. The command "SELECT TOP 1 <default fields>
' FROM <table> [NOLOCK] WHERE GUID = ?", plus any QueryInfo search group, is built once at
' construction, and m_posGuid remembers the Guid parameter's position. Each load writes the Guid
' into that parameter and reruns the same command, so an instance can serve many Guids.
' ForceLoadDataByGuid throws when nothing matches, the TryLoad overloads report a miss instead,
' and FillTable returns the rows as a DataTable. The Shared helpers wrap one load in a disposable
' instance.
Namespace Root.DAOCore.DAODataCommand
  Public Class StandardLoadSingle(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase})

    Inherits BaseManagedQuery(Of DTOType)

    Public Shared Function DoForceLoad(recordGuid As Guid) As DTOType
      Using d As New StandardLoadSingle(Of DTOType)
        Return d.ForceLoadDataByGuid(recordGuid)
      End Using
    End Function

    Public Shared Function DoTryLoad(recordGuid As Guid) As DTOType
      Using d As New StandardLoadSingle(Of DTOType)
        Return d.TryLoadDataByGuid(recordGuid)
      End Using
    End Function

    ''' <summary>
    ''' Generally this method if for testing...full connection ownership
    ''' </summary>
    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(Optional ByVal useNoLock As Boolean = False)
      ' Assigned before InitProperties because ConfigureBuilder reads it when the command is
      ' built. Every other constructor leaves it False.
      m_useNoLock = useNoLock
      InitProperties()
    End Sub

    Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
      Me.New(ArgsBaseDataCommand.NewWithDefaultManager, p_queryInfo)
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
      InitProperties()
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
      sqlBuilder.AddSelectClause()
      sqlBuilder.AddTopClause(1)
      sqlBuilder.AddFieldsForSelectClause(QueryInfo.SelectClauseDefaultList)
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(TableOrViewName)
      If m_useNoLock Then sqlBuilder.AddNoLock()

      'Build where clause
      sqlBuilder.AddWhereClause()

      ' Guid.Empty is a placeholder that SetRecordGuid overwrites before each execution.
      m_posGuid = sqlBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid).Value

      'Add any other searching
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Search.Keyword.And)
    End Sub

    Private m_useNoLock As Boolean

    Private m_posGuid As Integer

    Protected Sub SetRecordGuid(ByVal recordGuid As Guid)
      m_dbCommand.Parameters(m_posGuid).Value = recordGuid
    End Sub

    Public Function ForceLoadDataByGuid(ByVal recordGuid As Guid) As DTOType
      SetRecordGuid(recordGuid)

      Using reader As System.Data.Common.DbDataReader = ExecuteReader()
        ' An empty result raises ExpectedDataNotFoundException naming DTOType rather than
        ' returning Nothing.
        If reader.Read = False Then Throw New Exceptions.ExpectedDataNotFoundException(GetType(DTOType))

        InitTransferHelper(reader)  'Use the reader ONLY to determine the most current DB column positions

        ' LoadCurrent runs inside the Using, while the reader is still open and positioned on the
        ' row read above.
        Return TransferHelper.LoadCurrent
      End Using
    End Function

    Public Function TryLoadDataByGuid(ByVal recordGuid As Guid) As DTOType
      ' retval starts as Nothing, DTOType's default, and keeps that value unless TryLoadFirst
      ' fills it.
      Dim retval As DTOType = Nothing
      TryLoadDataByGuid(recordGuid, retval)
      Return retval
    End Function

    Public Function TryLoadDataByGuid(ByVal recordGuid As Guid, ByRef returnDTO As DTOType) As Boolean
      SetRecordGuid(recordGuid)
      ' Passes TryLoadFirst's Boolean straight back to the caller.
      Return TryLoadFirst(returnDTO)
    End Function

    Public Function FillTable(ByVal recordGuid As Guid, Optional ByVal alsoFillSchema As Boolean = False, Optional ByVal removeConstrants As Boolean = False) As DataTable
      SetRecordGuid(recordGuid)

      Return MyBase.FillTable(alsoFillSchema, removeConstrants)
    End Function

  End Class
End Namespace
