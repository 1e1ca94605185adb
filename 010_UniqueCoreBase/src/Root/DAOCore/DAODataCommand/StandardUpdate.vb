' Writes a changed DTO back to its table with one parameterized UPDATE that sets every column not
' marked NotUpdateable. The WHERE clause is chosen while the command is built. When the DTO has a
' column named GUID and DTOType implements DTO.GUIDField, it matches on GUID alone; otherwise it
' matches on all primary-key columns. ConfigureBuilder_AddSet must run before
' ConfigureBuilder_AddUpdateSearch because it settles UpdateByGUIDField. Each Update copies new
' values into the SET parameters and old key values into the WHERE parameters, executes, and
' throws when no row changed.
Imports Unique.CoreBase.DTO.Reflection.Utility.DTOAttributeValue

Namespace Root.DAOCore.DAODataCommand
  Public Class StandardUpdate(Of DTOType As {New, Unique.CoreBase.DTO.IDTOBase})

    Inherits BaseManagedQuery(Of DTOType)


    Public Shared Sub DoUpdate(ByVal changedDTO As DTOType)
      Using u As New StandardUpdate(Of DTOType)
        u.Update(changedDTO)
      End Using
    End Sub

    Public Shared Sub DoUpdate(ByVal oldDTO As DTOType, ByVal newDTO As DTOType)
      Using u As New StandardUpdate(Of DTOType)
        ' The argument order flips here, because Update takes the new DTO first and the old one
        ' second.
        u.Update(newDTO, oldDTO)
      End Using
    End Sub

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
      sqlBuilder.AddUpdateClause()
      sqlBuilder.AddRawSQLText(GetTableOrViewName(GetType(DTOType)))

      ConfigureBuilder_AddSet(sqlBuilder)
      ConfigureBuilder_AddUpdateSearch(sqlBuilder)
    End Sub

    Private Const GUIDFieldName As String = "GUID"
    ''' <summary>
    ''' Starts as Nothing and is only ever set to True, so Nothing means the primary-key WHERE
    ''' clause is used.
    ''' </summary>
    Private Property UpdateByGUIDField As Boolean?

    Private Sub ConfigureBuilder_AddSet(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddSetClause()

      m_dictSetList = New Dictionary(Of String, Integer)
      Dim lstProperties As List(Of ColumnInfo) = GetColumnList(GetType(DTOType))
      Dim enumSet As Boolean = False
      For Each prop As ColumnInfo In lstProperties
        ' Once this is True, later columns skip the test. The test is made for the column named
        ' GUID whether or not that column is updateable.
        If UpdateByGUIDField Is Nothing Then
          If prop.ColumnName = GUIDFieldName Then
            ' A fresh DTOType instance is created only to test whether the type implements
            ' DTO.GUIDField.
            Dim x = TryCast(Activator.CreateInstance(Of DTOType), DTO.GUIDField)
            If x IsNot Nothing Then UpdateByGUIDField = True
          End If
        End If

        If prop.NotUpdateable = False Then 'Skip this one if it is identity, rowversion, or other...
          If enumSet Then
            ' A comma goes before every SET item but the first, e.g. "SET Name = ?, Amount = ?".
            sqlBuilder.AddCommaToSQLText()
          End If

          Dim colDbType As DbType = DBTypeConverter.ConvertToDbType(prop.PropertyInfo.PropertyType)
          Dim fieldPos As Integer = sqlBuilder.AddSQLExpression(prop.ColumnName, "=", Nothing, colDbType).Value
          m_dictSetList.Add(prop.PropertyInfo.Name, fieldPos)

          enumSet = True
        End If
      Next
    End Sub
    Private m_dictSetList As Dictionary(Of String, Integer)

    Private Sub ConfigureBuilder_AddUpdateSearch(ByVal sqlBuilder As ICommandBuilder)
      sqlBuilder.AddWhereClause()
      m_dictWhereList = New Dictionary(Of String, Integer)

      ' For a GUIDField DTO the clause is "WHERE GUID = ?", stored under the key "GUID".
      ' Otherwise, keys OrderId and LineNo give "WHERE OrderId = ? AND LineNo = ?", stored under
      ' their property names.
      If UpdateByGUIDField Is Nothing = False AndAlso UpdateByGUIDField = True Then
        Dim fieldPos As Integer = sqlBuilder.AddSQLExpression(GUIDFieldName, "=", Nothing, DbType.Guid).Value
        m_dictWhereList.Add(GUIDFieldName, fieldPos)
      Else


        Dim lstProperties As List(Of ColumnInfo) = GetPrimaryKeyList(GetType(DTOType))
        Dim enumSearch As Boolean = False
        For Each prop As ColumnInfo In lstProperties
          If enumSearch Then
            sqlBuilder.AddAndClause()
          End If

          Dim colDbType As DbType = DBTypeConverter.ConvertToDbType(prop.PropertyInfo.PropertyType)
          Dim fieldPos As Integer = sqlBuilder.AddSQLExpression(prop.ColumnName, "=", Nothing, colDbType).Value
          m_dictWhereList.Add(prop.PropertyInfo.Name, fieldPos)

          enumSearch = True
        Next
      End If
    End Sub
    Private m_dictWhereList As Dictionary(Of String, Integer)

    Public Sub Update(ByVal Dto As DTOType)
      ' With one DTO on both sides, its current key or GUID values locate the row. Passing a
      ' separate old DTO lets the new one carry changed key values.
      Update(Dto, Dto)
    End Sub

    Public Sub Update(ByVal newDTO As DTOType, ByVal oldDTO As DTOType)
      Update_SetUpdateParams(newDTO)
      Update_SetSearchParams(oldDTO)

      Try
        Dim rowsAffected As Integer = Me.DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)


        ' Only zero counts as failure; any positive count passes.
        If rowsAffected = 0 Then Throw New DataException("Concurrency error.  Zero records were updated, but one was expected.  This usually means that another user updated the record first, which prevents the second record from saving.")

      Catch ex As DataException
        ' DataException stays a DataException, with DTOType's full name appended and the original
        ' kept as InnerException.
        Throw New DataException(ex.Message & "  DTOType = " & GetType(DTOType).FullName, ex)
      Catch ex As Exception
        Throw New Exception(ex.Message & "  DTOType = " & GetType(DTOType).FullName, ex)
      End Try
    End Sub

    Private Sub Update_SetUpdateParams(ByVal newDTO As DTOType)
      Dim lstProperties As List(Of ColumnInfo) = GetColumnList(GetType(DTOType))
      For Each prop As ColumnInfo In lstProperties
        If prop.NotUpdateable = False Then 'Skip this one if it is identity, rowversion, or other...
          ' This is the same NotUpdateable filter as ConfigureBuilder_AddSet, so each lookup finds
          ' a position. A Nothing value below is sent as DBNull.Value.
          Dim fieldPos As Integer = m_dictSetList(prop.PropertyInfo.Name)
          Dim val = prop.PropertyInfo.GetValue(newDTO, New Object() {})
          If val Is Nothing Then val = DBNull.Value
          m_dbCommand.Parameters(fieldPos).Value = val
        End If
      Next
    End Sub

    Private Sub Update_SetSearchParams(ByVal oldDTO As DTOType)
      If UpdateByGUIDField Is Nothing = False AndAlso UpdateByGUIDField = True Then
        Dim fieldPos As Integer = m_dictWhereList(GUIDFieldName)
        ' The cast goes through Object to reach DTO.GUIDField. It holds because UpdateByGUIDField
        ' is True only when a DTOType instance casts to that interface.
        Dim x = DirectCast(DirectCast(oldDTO, Object), DTO.GUIDField)
        m_dbCommand.Parameters(fieldPos).Value = x.GUID
      Else
        Dim lstProperties As List(Of ColumnInfo) = GetPrimaryKeyList(GetType(DTOType))
        For Each prop As ColumnInfo In lstProperties
          Dim fieldPos As Integer = m_dictWhereList(prop.PropertyInfo.Name)
          Dim val = prop.PropertyInfo.GetValue(oldDTO, New Object() {})
          If val Is Nothing Then val = DBNull.Value
          m_dbCommand.Parameters(fieldPos).Value = val
        Next
      End If
    End Sub


  End Class


End Namespace
