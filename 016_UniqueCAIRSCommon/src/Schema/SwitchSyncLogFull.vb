' Describes a read-only database view that pairs each EWSD switch sync log row with the return
' value of the switch request it refers to. ViewFields builds the column list once through
' GetFields and keeps it in m_DbFields. CreateViewSelectQueryText walks that same list to write
' the SELECT clause, so the query's columns and their order follow GetFields. Fn and ViewFieldItem
' both address columns by Fields member name. ViewName reports the view's name through both
' implemented interfaces.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Table

Namespace Schema
  Partial Public Class View

    Partial Public Class SwitchSyncLogFull
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' For most columns GetFields uses the member name as the view alias, and ViewFieldItem looks
      ''' columns up by member name, so a rename here must match both.
      ''' </summary>
      Public Enum Fields
        GUID
        SwitchGUID
        SyncType
        SyncStatus
        SyncDetails
        NotificationMessage
        ErrorMesssage
        Sync_Parameters
        Date_Time
        RecordsOutofSync
      End Enum


      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim swsync As New SwitchSyncLog_EWSD
          Dim swreq As New Table.SwitchRequestReturnValue
          Dim dbf As DBField
          Dim isNotFirst As Boolean
          Dim sqlPart As New Text.StringBuilder(1500)

          sqlPart.Append("SELECT ")
          For Each dbf In ViewFields
            ' Puts a comma before every column except the first, so three fields give "SELECT
            ' a,b,c" with no trailing comma.
            If isNotFirst Then
              sqlPart.Append(",")
            End If
            sqlPart.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            isNotFirst = True
          Next

          sqlPart.Append(FROM)
          sqlPart.Append(swsync.TableName)
          ' A left outer join keeps sync log entries whose request has no return value row;
          ' NotificationMessage and ErrorMesssage are then null for those entries.
          sqlPart.Append(" LEFT OUTER JOIN ")
          sqlPart.Append(swreq.TableName)
          sqlPart.Append([ON])
          ' Links the log's RequestID to the return value's RequestGUID, taking each column name
          ' from its own table's Fn.
          sqlPart.Append(swsync.Fn(SwitchSyncLog_EWSD.Fields.RequestID, True))
          sqlPart.Append("=")
          sqlPart.Append(swreq.Fn(Table.SwitchRequestReturnValue.Fields.RequestGUID, True))

          Return sqlPart.ToString()

        End Get
      End Property

      ''' <summary>
      ''' Returns the member name itself, e.g. Fields.Date_Time gives "Date_Time", the same alias
      ''' GetFields gives that column.
      ''' </summary>
      Public ReadOnly Property Fn(whichField As SwitchSyncLogFull.Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

      Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Builds the collection on first access and reuses it afterwards.
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields
          End If

          Return m_DbFields
        End Get

      End Property

      ''' <summary>
      ''' Builds the columns in view order: the first five and the last three read from the sync log
      ''' table, and the two message columns read from the return value table.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim sset As New Table.SwitchSyncLog_EWSD
        Dim swr As New Table.SwitchRequestReturnValue
        ' Replaces m_DbFields with a fresh collection, so calling this again discards any cached
        ' list rather than appending to it.
        m_DbFields = New DBFieldCollection
        Dim dbf As DBField

        '  GUID as GUID,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.GUID), Fields.GUID.ToString, GetType(Guid))
        m_DbFields.Add(dbf)
        ' SwitchGUID AS SwitchGUID,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid))
        m_DbFields.Add(dbf)
        ' SyncType as SyncType,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.SyncType), False, GetType(Byte), 0, DbFieldDefault.SystemEnumValue)
        dbf.DropdownManager = New DBField.DropdownManagerClass(GetType(DataSync.EWSDSyncType))
        m_DbFields.Add(dbf)

        ' SyncStatus as SyncStatus,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.SyncStatus), False, GetType(Byte), 0, DbFieldDefault.SystemEnumValue)
        dbf.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchRequest.ProcessStatus))
        m_DbFields.Add(dbf)
        '        SyncDetails as SyncDetails ,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.SyncDetails), Fields.SyncDetails.ToString, GetType(String))
        m_DbFields.Add(dbf)
        '       NotificationMessage as NotificationMessage ,
        dbf = New DBField(swr.TableName, swr.Fn(Table.SwitchRequestReturnValue.Fields.NotificationMessage), Fields.NotificationMessage.ToString, GetType(String))
        m_DbFields.Add(dbf)
        '       ErrorMesssage as ErrorMesssage ,
        dbf = New DBField(swr.TableName, swr.Fn(Table.SwitchRequestReturnValue.Fields.ErrorMesssage), Fields.ErrorMesssage.ToString, GetType(String))
        m_DbFields.Add(dbf)
        '       Sync_Parameters as Sync_Parameters ,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.Sync_Parameters), Fields.Sync_Parameters.ToString, GetType(String))
        m_DbFields.Add(dbf)
        '        Date_Time as Date_Time,
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.Date_Time), Fields.Date_Time.ToString, GetType(DateTime))
        m_DbFields.Add(dbf)
        '        RecordsOutofSync AS RecordsOutofSync
        dbf = New DBField(sset.TableName, sset.Fn(Table.SwitchSyncLog_EWSD.Fields.RecordsOutofSync), Fields.RecordsOutofSync.ToString, GetType(Integer))
        m_DbFields.Add(dbf)

        Return m_DbFields

      End Function

      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          ' Fills the cache through ViewFields when nothing has been built yet.
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields()
          End If
          ' Looks the column up by member name, e.g. Fields.RecordsOutofSync looks up
          ' "RecordsOutofSync".
          Return m_DbFields.Item(whichField.ToString)

        End Get
      End Property

      ''' <summary>
      ''' Gets the view name.
      ''' </summary>
      ''' <value>The view name.</value>
      Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class
  End Class
End Namespace
