' Describes the table of sync schedules, one row per schedule with its own GUID and a SwitchGUID
' tying it to a switch. Columns cover the switch and sync type, the start and next run times, and
' the daily, weekly (one Boolean per weekday) and monthly recurrence settings. The Fields enum
' names every column, DBFields builds the DBField list lazily, and DBFieldItem, Fn and SQLJoin map
' an enum member to a field or column name through that list. CreateTableConstraints makes GUID
' unique, and CreateForeignKeyConstraints relates SwitchGUID to the switch with cascading rules.
Imports Unique.Utilities
Namespace Schema
Partial Public Class SwitchSyncSchedule
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' Returns a new MetaSchemaProperties on each call whose only action class is
    ''' SwitchSyncProject, the same tag the Remote DN table uses.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ResultMetaProp As New Meta.DBSchema.MetaSchemaProperties
        ResultMetaProp.ActionClass.Add("SwitchSyncProject")
        Return ResultMetaProp
    End Function
#Region "form field definitions"
    ''' <summary>
    ''' Each member's name is the lookup key: DBFieldItem searches by Fields.X.ToString, so it must
    ''' match the name its DBField is registered under in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGUID
        SwitchType
        SyncType
        StartDateTime
        NextDateTime
        RecurrenceInterval
        DailyInterval
        DailyWeeklyMonthlyCount
        Sunday
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
        MonthInterval
        MonthDayNumber
        MonthTheWeekOrder
        MonthTheWeekDayType
    End Enum

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "attributes"
    ''' <summary>
    ''' Rebuilds m_DbFields from scratch. DBFields calls it only while that cache is Nothing, so the
    ''' list is built once and then reused.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' GUID gets a new Guid as its default through DbFieldDefault.NewGUID, and it is the column
        ' CreateTableConstraints makes unique.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID, , , , , , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , , , , , "Since this table can hold data for multiple switches, this field will be used to track specifically which switch this row of data pertains to", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchType.ToString, True, GetType(Byte), , , , , , "Identifies the Switch Type.", , , , , ))
        ' SyncType is stored as a Byte, and its DropdownManager is given the DataSync.EWSDSyncType
        ' enum type rather than a fixed list of values.
        m_DbFields.Add(New DBField(TableName, Fields.SyncType.ToString, True, GetType(Byte), , , , , , "The Sync Type enum value based off of the Switch Type is recorded here", , , , , ) With {.DropdownManager = New DBField.DropdownManagerClass(GetType(DataSync.EWSDSyncType))})
        m_DbFields.Add(New DBField(TableName, Fields.StartDateTime.ToString, True, GetType(System.DateTime), , , , , , "The future start date or the last run date of the schedualed Sync", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.NextDateTime.ToString, False, GetType(System.DateTime), , , , , , "The next calcuated Sync time is held here", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.RecurrenceInterval.ToString, True, GetType(Byte), , , , , , "This holds the value of the Recurrence Interval, ie. Daily, Weekly ,Monthly", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.DailyInterval.ToString, True, GetType(Byte), , , , , , "This holds the value of the Daily Interval, ie. Every_Day", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.DailyWeeklyMonthlyCount.ToString, True, GetType(Byte), , , , , , "This holds the number value of the day the sync is scheduled to run", , , , , ))
        ' The seven weekday Booleans each mark one day of a weekly pattern, so a schedule running
        ' Monday and Thursday has only those two set to True.
        m_DbFields.Add(New DBField(TableName, Fields.Sunday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Monday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Tuesday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Wednesday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Thursday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Friday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.Saturday.ToString, True, GetType(Boolean), , , , , , "This holds a boolean value for this day of this week if scheduled, Weekly Recurrence Pattern", , , , , ))
        ' MonthInterval, MonthDayNumber, MonthTheWeekOrder and MonthTheWeekDayType are all Byte
        ' columns, so any number or enum value stored in them must fit in 0 to 255.
        m_DbFields.Add(New DBField(TableName, Fields.MonthInterval.ToString, True, GetType(Byte), , , , , , "This holds the value of the Monthly Interval, ie. Day_OfEvery_Month", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.MonthDayNumber.ToString, True, GetType(Byte), , , , , , "This holds the value of how often the sync runs on a monthly schedule", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.MonthTheWeekOrder.ToString, True, GetType(Byte), , , , , , "This holds the value of which week this Monthly report runs on, ie. First, Second", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.MonthTheWeekDayType.ToString, True, GetType(Byte), , , , , , "This holds the day of the week enum this Monthly report runs on", , , , , ))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#Region "form constraint"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Passes the unqualified GUID column name from Fn as the only column of a unique
        ' constraint on this table in dsNew. The table must already exist in dsNew under
        ' TableName.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' SwitchGUID is related to the switch with Rule.Cascade for both rule arguments,
            ' matching the relation the Remote DN table sets up.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
    End Sub
#End Region
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Example: Fn(Fields.Monday) gives the Monday field's PermName. With IncludeTableInName True
    ''' it gives TableName, a dot, then that PermName, which SQLJoin then places before Operator and
    ''' Value.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFN As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then strFN = TableName & "." & strFN
            Return strFN
        End Get
    End Property
    ''' <summary>
    ''' Returns the table-qualified column, then Operator, then Value unchanged. Value must already be a
    ''' valid SQL operand, such as another qualified column.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return "The scheduling info for various data syncs are held in this table"
        End Get
    End Property
#End Region
#End Region
End Class

End Namespace
