' Builds the column layouts for the switch-synchronisation screens. Each fill method creates a
' table or view schema object and sets it as the display schema's SourceSchema. It then adds one
' entry per field to the display table through Fill__SingleField, and finally names the display
' table after that table or view. Every field is added read-only for existing records, so the
' methods differ only in which fields they include and which of them are visible. The
' SwitchSyncLog and SwitchSyncLog_EWSD display classes take a caller's key through
' FillDisplaySchema to a private FillSchema, which picks the layout for that key and rejects any
' other key.
Namespace Display
Partial Public Class Keys
  Partial Public Class SwitchSync
    Inherits Interfaces.DisplayClassBase


    ''' <summary>
    ''' Lays out the EWSD sync-log list. The identifiers GUID and SwitchGUID and the RequestID are
    ''' added hidden, while sync type, status, details, parameters, timestamp and out-of-sync count
    ''' are shown. SourceSchema is the same obj whose fields are passed in, so the display table and
    ''' its source describe one schema instance.
    ''' </summary>
    Private Sub Fill_SwitchSync_SwitchSyncLog_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Dim obj As New Schema.SwitchSyncLog_EWSD
      displaySchema.SourceSchema = obj
      With obj.DBFields
        'needed to be present with some invisible value to be loaded to the grid
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.SyncType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

        ' RequestID is passed FalseValue, so it is carried in the display table like the
        ' identifiers above but not shown.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.RequestID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.SyncDetails), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.Sync_Parameters), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.Date_Time), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

      End With
      ' The name is set only after all fields are added and comes from the same obj.TableName
      ' passed with each field, so the table and its fields carry one name.
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub

    ''' <summary>
    ''' Same pattern over the SwitchSyncLogFull view instead of a table: fields come from
    ''' ViewFieldItem and names from ViewName. Compared with the EWSD list it has no RequestID and
    ''' adds visible NotificationMessage and ErrorMesssage columns.
    ''' </summary>
    Private Sub Fill_SwitchSync_SwitchSyncLogFull_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Dim obj As New Schema.View.SwitchSyncLogFull
      displaySchema.SourceSchema = obj
      With obj.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.SwitchGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.SyncType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)


        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.SyncStatus), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.SyncDetails), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.NotificationMessage), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.ErrorMesssage), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.Sync_Parameters), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.Date_Time), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj.ViewFieldItem(Schema.View.SwitchSyncLogFull.Fields.RecordsOutofSync), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

      End With
      ' The display table takes the view name, matching the name passed with every field above.
      displaySchema.DisplayTable.TableName = obj.ViewName
    End Sub


    ''' <summary>
    ''' Import-log list. GUID and SwitchGUID are hidden, while sync type, time, user name and
    ''' imported data are shown.
    ''' </summary>
    Private Sub Fill_SwitchSync_SwitchSyncImportLog_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Dim obj As New Schema.SwitchSyncImportLog
      displaySchema.SourceSchema = obj
      With obj.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.SwitchGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.SyncType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.Date_Time), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncImportLog.Fields.DataImported), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
      End With
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub


    ''' <summary>
    ''' Schedule picker. Of the twenty schedule fields added, only SyncType and NextDateTime get
    ''' TrueValue. The identifiers, switch type, start time and every recurrence setting (daily
    ''' interval, weekday flags, monthly rules) are still loaded into each row but hidden.
    ''' </summary>
    Private Sub Fill_SwitchSync_SelectSchedule(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Dim obj As New Schema.SwitchSyncSchedule
      displaySchema.SourceSchema = obj
      With obj.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.SwitchGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.SwitchType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.SyncType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.StartDateTime), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.NextDateTime), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.RecurrenceInterval), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.DailyInterval), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        ' The seven weekday flags, Sunday through Saturday, are all hidden like the other
        ' recurrence settings.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Sunday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Monday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Tuesday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Wednesday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Thursday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Friday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.Saturday), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.MonthInterval), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.MonthDayNumber), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.MonthTheWeekOrder), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, obj(Schema.SwitchSyncSchedule.Fields.MonthTheWeekDayType), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

      End With
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub
  End Class

  ''' <summary>
  ''' Display class for the generic switch sync log. FillDisplaySchema passes the key to FillSchema,
  ''' which builds either the SwitchSyncLog layout (insert/update and list keys) or the
  ''' SwitchSyncLogDetails layout (details key).
  ''' </summary>
  Public Class SwitchSyncLog
    Inherits Interfaces.DisplayClassBase
    ''' <summary>
    ''' Returned by DisplayClassName and, through it, by FriendlyName.
    ''' </summary>
    Friend Const ClassName = "SwitchSyncLog"
    ''' <summary>
    ''' Display keys that FillSchema accepts. List and InsertUpdate produce the same layout,
    ''' ListDetails produces the details layout, and any other string raises ArgumentException.
    ''' </summary>
    Public Const List = "SwitchSyncLog.List"
    Public Const InsertUpdate = "SwitchSyncLog.InsertUpdate"
    Public Const ListDetails = "SwitchSyncLog.List.Details"


    ''' <summary>
    ''' Always empty for this class.
    ''' </summary>
    Public Overrides ReadOnly Property Description As String
      Get
        Return String.Empty
      End Get
    End Property

    Public Overrides ReadOnly Property DisplayClassName As String
      Get
        Return Keys.SwitchSyncLog.ClassName
      End Get
    End Property

    ''' <summary>
    ''' Override called through DisplayClassBase; all the work, including checking the key, is done
    ''' in FillSchema.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      FillSchema(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return Me.DisplayClassName
      End Get
    End Property

    Private Sub FillSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      ' Matches the key against the constants as strings. In Visual Basic a Nothing string
      ' compares equal only to an empty string, so a Nothing key falls to Case Else and the
      ' message ends with an empty key name.
      Select Case displayKey
        Case Keys.SwitchSyncLog.InsertUpdate, Keys.SwitchSyncLog.List
          FillInsertUpdateSchema(displaySchema, displayKey)
        Case Keys.SwitchSyncLog.ListDetails
          FillListDetailsSchema(displaySchema, displayKey)
        Case Else
          ' Thrown before anything is written to displaySchema, so an unknown key leaves its
          ' SourceSchema and DisplayTable unchanged.
          Throw New ArgumentException("Display key not available: Key name = " & displayKey)
      End Select
    End Sub

    ''' <summary>
    ''' Shows every field of SwitchSyncLogDetails except those whose PermName contains "GUID".
    ''' String.Contains is ordinal and case-sensitive, so a name such as "SwitchGUID" is hidden but
    ''' one spelled "Guid" would stay visible. SourceSchema receives its own new
    ''' SwitchSyncLogDetails instance, separate from the obj whose DBFields are walked.
    ''' </summary>
    Private Sub FillListDetailsSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New CAIRS.Common.Schema.SwitchSyncLogDetails
      Dim obj As New Schema.SwitchSyncLogDetails
      With obj.DBFields
        For Each field As Unique.Utilities.DBField In .ToList()
          ' The visibility is worked out per field as a Boolean and passed through
          ' FillVisibleBooleanToEnum into the visibility argument, where the other methods pass
          ' TrueValue or FalseValue directly.
          Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, FillVisibleBooleanToEnum(Not field.PermName.Contains("GUID")))
        Next
      End With
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub

    ''' <summary>
    ''' Walks every SwitchSyncLog field and adds each one, with none skipped; only the visibility
    ''' differs between the branches below.
    ''' </summary>
    Private Sub FillInsertUpdateSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New CAIRS.Common.Schema.SwitchSyncLog
      Dim obj As New Schema.SwitchSyncLog
      With obj.DBFields
        For Each field As Unique.Utilities.DBField In .ToList()
          ' Tested first, so the GUID field is always added hidden whatever the rule below would
          ' decide.
          If field.PermName = obj.Fn(Schema.SwitchSyncLog.Fields.GUID) Then
            'needed to be present with some invisible value to be loaded to the grid
            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
          ElseIf field.PermName <> obj.Fn(Schema.SwitchSyncLog.Fields.SwitchType) AndAlso
                   field.PermName <> obj.Fn(Schema.SwitchSyncLog.Fields.SwitchGUID) AndAlso
                   field.PermName <> obj.Fn(Schema.SwitchSyncLog.Fields.SyncProjectGUID) AndAlso
                   field.PermName <> obj.Fn(Schema.SwitchSyncLog.Fields.SyncType) OrElse
                   field.PermName = obj.Fn(Schema.SwitchSyncLog.Fields.RecordsOutofSync) Then
            ' AndAlso binds tighter than OrElse, so the ElseIf reads (not SwitchType, SwitchGUID,
            ' SyncProjectGUID or SyncType) OrElse (is RecordsOutofSync). Every other field lands
            ' here hidden, and that includes RecordsOutofSync, which already passes the first
            ' group.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
          Else
            ' Only the four names excluded above reach this branch, so SwitchType, SwitchGUID,
            ' SyncProjectGUID and SyncType are the visible columns. For example, SwitchGUID fails
            ' the first group and is not RecordsOutofSync, so it ends up here and is shown.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End If
        Next
      End With
      ' The table name is set after the loop and matches the obj.TableName passed with every
      ' field.
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub

  End Class

  Partial Public Class SwitchSyncLog_EWSD
    Inherits Interfaces.DisplayClassBase
    ''' <summary>
    ''' Returned by DisplayClassName and, through it, by FriendlyName for the EWSD display class.
    ''' </summary>
    Friend Const ClassName = "SwitchSyncLog_EWSD"
    ''' <summary>
    ''' InsertUpdate, together with List, is sent by FillSchema to FillInsertUpdateSchema, and
    ''' ListDetails to the details layout.
    ''' </summary>
    Public Const InsertUpdate = "SwitchSyncLog_EWSD.InsertUpdate"
    Public Const ListDetails = "SwitchSyncLog_EWSD.List.Details"


    Public Overrides ReadOnly Property Description As String
      Get
        Return String.Empty
      End Get
    End Property

    Public Overrides ReadOnly Property DisplayClassName As String
      Get
        Return Keys.SwitchSyncLog_EWSD.ClassName
      End Get
    End Property

    ''' <summary>
    ''' Override called through DisplayClassBase; the key is resolved in FillSchema.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      FillSchema(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return Me.DisplayClassName
      End Get
    End Property

    ''' <summary>
    ''' Same dispatch as SwitchSyncLog.FillSchema: an unknown or Nothing key raises
    ''' ArgumentException before displaySchema is changed.
    ''' </summary>
    Private Sub FillSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Select Case displayKey
        Case Keys.SwitchSyncLog_EWSD.InsertUpdate, Keys.SwitchSyncLog_EWSD.List
          FillInsertUpdateSchema(displaySchema, displayKey)
        Case Keys.SwitchSyncLog_EWSD.ListDetails
          FillListDetailsSchema(displaySchema, displayKey)
        Case Else
          Throw New ArgumentException("Display key not available: Key name = " & displayKey)
      End Select
    End Sub

    ''' <summary>
    ''' Same details layout as SwitchSyncLog's. The EWSD log reuses the SwitchSyncLogDetails schema
    ''' and hides any field whose PermName contains "GUID".
    ''' </summary>
    Private Sub FillListDetailsSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New CAIRS.Common.Schema.SwitchSyncLogDetails
      Dim obj As New Schema.SwitchSyncLogDetails
      With obj.DBFields
        For Each field As Unique.Utilities.DBField In .ToList()
          Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableName, FillVisibleBooleanToEnum(Not field.PermName.Contains("GUID")))
        Next
      End With
      displaySchema.DisplayTable.TableName = obj.TableName
    End Sub

  End Class

End Class
End Namespace
