' Inserts DTOType objects into the table named by the DTO's attributes, and bulk-copies DataTables
' into the table they name. StandardInsert builds one INSERT command in InitCommand, with a
' parameter for every column not marked NotUpdateable, and records each parameter's position by
' property name. On each Insert it copies the DTO's property values into those parameters and
' executes. The command is built through the ConnectionManager when one is set, otherwise through
' the DAOManager, and AfterConnectionSet relinks it when the connection changes. GenericBulkInsert
' opens its own connection and streams a whole DataTable with SqlBulkCopy.
Imports Unique.CoreBase.DTO.Reflection.Utility.DTOAttributeValue

Namespace Root.DAOCore.DAODataCommand

  Public Class StandardInsert(Of DTOType As {New, DTO.IDTOBase})
    Inherits BaseCommandManager

    Public Shared Sub DoInsert(ByVal newDTO As DTOType)
      Using i As New StandardInsert(Of DTOType)
        i.Insert(newDTO)
      End Using
    End Sub

    Public Shared Sub DoInsert(ByVal lstDTO As List(Of DTOType))
      ' All inserts share one connection with an open transaction. An exception from any Insert
      ' skips CommitTransaction, and the Using blocks still dispose the instance and the
      ' connection. An empty list commits without inserting anything.
      Using cnx As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.BeginTransaction, Nothing)
        Using i As New StandardInsert(Of DTOType)(cnx)
          For Each dto As DTOType In lstDTO
            i.Insert(dto)
          Next

          cnx.CommitTransaction()
        End Using
      End Using
    End Sub

    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      InitCommand()
    End Sub

    Public Sub InitCommand()
      ' Overridable hook, empty here, that runs first so a subclass can change state before the
      ' builder is configured.
      BeforeInitCommand()
      ' Rebuilding replaces any earlier command, so the old one is disposed first.
      DisposeCommand()

      Dim sqlBuilder As IInsertCommandBuilder = CreateInsertBuilder()

      ConfigureBuilder(sqlBuilder)

      m_dbCommand = CreateCommand(sqlBuilder)
    End Sub

    Protected Overridable Sub BeforeInitCommand()
    End Sub
    ''' <summary>
    ''' An override must still fill m_dictSetList, for example by calling this version, because
    ''' Insert_SetInsertParams looks up every updateable property in it.
    ''' </summary>
    Protected Overridable Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
      m_dictSetList = New Dictionary(Of String, Integer)

      Dim lstProperties As List(Of ColumnInfo) = GetColumnList(GetType(DTOType))
      For Each prop As ColumnInfo In lstProperties
        If prop.NotUpdateable = False Then 'Skip this one if it is identity, rowversion, or other...
          Dim colDbType As DbType = DBTypeConverter.ConvertToDbType(prop.PropertyInfo.PropertyType)
          ' For columns Id (NotUpdateable), Name and Amount, only Name and Amount get INSERT
          ' fields, and their positions are stored under their property names.
          Dim fieldPos As Integer = sqlBuilder.AddField(prop.ColumnName, Nothing, colDbType)
          m_dictSetList.Add(prop.PropertyInfo.Name, fieldPos)
        End If
      Next
    End Sub
    Private m_dictSetList As Dictionary(Of String, Integer)

    Private Function CreateCommand(ByVal sqlBuilder As IInsertCommandBuilder) As System.Data.Common.DbCommand
      Return sqlBuilder.BuildDbCommand(True)
    End Function

    Protected Function CreateInsertBuilder() As IInsertCommandBuilder
      ' The ConnectionManager is preferred when present; without one, the DAOManager supplies the
      ' builder.
      If Me.ConnectionManager IsNot Nothing Then
        Return Me.ConnectionManager.CreateInsertCommandBuilder(GetTableOrViewName)
      Else
        Return Me.DAOManager.CreateInsertCommandBuilder(GetTableOrViewName)
      End If
    End Function

    Protected Function GetTableOrViewName() As String
      Return DTO.Reflection.Utility.DTOAttributeValue.GetTableOrViewName(GetType(DTOType))
    End Function

    Protected Overrides Sub DoDispose()
      DisposeCommand()
    End Sub

    Private Sub DisposeCommand()
      Utilities.ObjectHelper.DisposeExistingObject(m_dbCommand)
    End Sub

    Protected Overrides Sub AfterConnectionSet()
      ' Only an already built command needs relinking; a command built later goes through
      ' CreateInsertBuilder, which already prefers the ConnectionManager.
      If m_dbCommand IsNot Nothing AndAlso Me.ConnectionManager IsNot Nothing Then Me.ConnectionManager.LinkToCommand(m_dbCommand)
    End Sub

    Protected m_dbCommand As System.Data.Common.DbCommand

    Public Overridable Sub Insert(ByVal newDTO As DTOType)
      Insert_SetInsertParams(newDTO)

      Try
        Dim rowsAffected As Integer = Me.DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

        ' A zero count raises here, and the Catch below rethrows it with the type name appended.
        If rowsAffected = 0 Then Throw New DataException("Insert failure.  Zero records were inserted, but one was expected:  DTOType = " & GetType(DTOType).FullName)

      Catch ex As DataException
        ' Every failure is rewrapped with DTOType's full name and keeps the original as
        ' InnerException. A DataException stays a DataException; anything else becomes a plain
        ' Exception.
        Throw New DataException(ex.Message & "  DTOType = " & GetType(DTOType).FullName, ex)
      Catch ex As Exception
        Throw New Exception(ex.Message & "  DTOType = " & GetType(DTOType).FullName, ex)
      End Try

    End Sub

    Private Sub Insert_SetInsertParams(ByVal newDTO As DTOType)
      Dim lstProperties As List(Of ColumnInfo) = GetColumnList(GetType(DTOType))

      For Each prop As ColumnInfo In lstProperties
        ' This is the same filter ConfigureBuilder used, so every property looked up here has an
        ' entry in m_dictSetList.
        If prop.NotUpdateable = False Then 'Skip this one if it is identity, rowversion, or other...
          Dim fieldPos As Integer = m_dictSetList(prop.PropertyInfo.Name)
          Dim val = prop.PropertyInfo.GetValue(newDTO, Nothing)
          ' A Nothing property value is sent as DBNull.Value, which stores SQL NULL.
          If val Is Nothing Then val = DBNull.Value
          SetParameter(fieldPos, val)
        End If
      Next
    End Sub

    Protected Sub SetParameter(ByVal position As Integer, ByVal value As Object)
      m_dbCommand.Parameters(position).Value = value
    End Sub

    Public Function NewDTO() As DTOType
      Return Activator.CreateInstance(Of DTOType)()
    End Function
  End Class

  Public Class GenericBulkInsert
    Inherits Utilities.BaseClass.DisposableBase

    Public Sub New()
      MyBase.New() 'Called for clarity
    End Sub

    Public Sub DoBulkInsert(ByVal dtData As System.Data.DataTable)
      ' A Nothing table or an empty one returns before any connection is opened.
      If dtData Is Nothing Then Return
      If dtData.Rows.Count = 0 Then Return

      Using cnx As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenConnection, Nothing)
        Using bulkCopy As System.Data.SqlClient.SqlBulkCopy = cnx.CreateBulkCopyManager
          ' The DataTable's TableName must name the destination table.
          bulkCopy.DestinationTableName = dtData.TableName
          For Each col As System.Data.DataColumn In dtData.Columns
            ' Each source column is mapped by ordinal to a destination column of the same name, so
            ' column names must match the target table.
            bulkCopy.ColumnMappings.Add(col.Ordinal, col.ColumnName)
          Next


          bulkCopy.WriteToServer(dtData)
        End Using
      End Using
    End Sub

    Protected Overrides Sub DoDispose()
    End Sub
  End Class

End Namespace
