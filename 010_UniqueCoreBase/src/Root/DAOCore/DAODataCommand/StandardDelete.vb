' Deletes the row of DTOType's table identified by the primary-key values of a DTO. Construction
' calls InitCommand once to prepare a parameterized DELETE through ConfigureBuilder. For each key
' property, m_dictWhereList records the position of its parameter. Each TryDelete or Delete then
' only copies the DTO's key values into those parameters and executes, so one instance can delete
' many rows in turn.
Namespace Root.DAOCore.DAODataCommand
  Public Class StandardDelete(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase})

    Inherits BaseManagedQuery(Of DTOType)

    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
      MyBase.New(e, Nothing)
      InitProperties()
    End Sub

    Public Sub New(cnx As IConnectionManager)
      Me.New(New ArgsBaseDataCommand With {.Connection = cnx})
    End Sub

    Public Sub New(manager As IDAOManager)
      Me.New(New ArgsBaseDataCommand With {.DAOManager = manager})
    End Sub

    Private Sub InitProperties()
      InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddRawSQLText("DELETE ")
      sqlBuilder.AddFromClause()
      sqlBuilder.AddRawSQLText(DTO.Reflection.Utility.DTOAttributeValue.GetTableOrViewName(GetType(DTOType)))

      ConfigureBuilder_AddSearch(sqlBuilder)
    End Sub

    Private Sub ConfigureBuilder_AddSearch(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddWhereClause()

      m_dictWhereList = New Dictionary(Of String, Integer)
      Dim lstProperties As List(Of DTO.Reflection.Utility.DTOAttributeValue.ColumnInfo) = DTO.Reflection.Utility.DTOAttributeValue.GetPrimaryKeyList(GetType(DTOType))

      Dim enumKeys As Boolean = False
      ' For keys OrderId and LineNo this yields "DELETE FROM <table> WHERE OrderId = ? AND LineNo
      ' = ?". The enumKeys flag puts AND before every key but the first.
      For Each prop As DTO.Reflection.Utility.DTOAttributeValue.ColumnInfo In lstProperties

        If enumKeys Then
          sqlBuilder.AddAndClause()
        End If

        Dim colDbType As DbType = DBTypeConverter.ConvertToDbType(prop.PropertyInfo.PropertyType)
        Dim fieldPos As Integer = sqlBuilder.AddSQLExpression(prop.ColumnName, "=", Nothing, colDbType).Value
        ' Positions are keyed by property name, not column name, because Update_SetSearchParams
        ' looks them up from the same ColumnInfo list.
        m_dictWhereList.Add(prop.PropertyInfo.Name, fieldPos)

        enumKeys = True
      Next
    End Sub
    Private m_dictWhereList As Dictionary(Of String, Integer)

    Public Sub Delete(ByVal oldDTO As DTOType)
      Dim rowsAffected As Integer = TryDelete(oldDTO)

      ' Only a count of zero counts as failure; any positive count passes.
      If rowsAffected = 0 Then Throw New DataException("Concurrency error.  Zero records were updated, but one was expected.  This usually means that another user updated the record first, which prevents the second record from saving:  DTOType = " & GetType(DTOType).FullName)
    End Sub

    ''' <summary>
    ''' Returns the affected row count without throwing, for callers that accept a missing row.
    ''' </summary>
    Public Function TryDelete(ByVal oldDTO As DTOType) As Integer
      Update_SetSearchParams(oldDTO)

      Return Me.DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
    End Function

    Private Sub Update_SetSearchParams(ByVal oldDTO As DTOType)
      Dim lstProperties As List(Of DTO.Reflection.Utility.DTOAttributeValue.ColumnInfo) = DTO.Reflection.Utility.DTOAttributeValue.GetPrimaryKeyList(GetType(DTOType))
      For Each prop As DTO.Reflection.Utility.DTOAttributeValue.ColumnInfo In lstProperties
        ' This lookup relies on GetPrimaryKeyList returning the same key properties as when the
        ' command was built.
        Dim fieldPos As Integer = m_dictWhereList(prop.PropertyInfo.Name)
        m_dbCommand.Parameters(fieldPos).Value = prop.PropertyInfo.GetValue(oldDTO, Nothing)
      Next
    End Sub

  End Class


End Namespace
