' Defines the table of run schedules for preventive maintenance jobs, where each row limits when
' one job runs by month, day, week, start time, skip count and a date range. Month, weekday and
' week-of-month are stored as Bytes and presented through dropdowns built from the MonthToRun,
' DayOfWeekToRun and WeekOfMonthToRun enums of the imported scheduling model. DBFields builds the
' column list once, and the indexer and Fn resolve columns by enum name. Schema setup adds a
' unique GUID key and a cascading link to the parent job. The shared RelateToGUID lets other
' tables reference a schedule row by its GUID.
Imports Unique.Framework.Scheduling.Model
Imports Unique.Utilities


Namespace Schema


    'Note Microsoft help indicates that the structure below can be used to name the items instead
    ' of regulard calls that reference them.
    Public Class PreventiveMaintenanceJobSchedule
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        '-- INSERT THIS CODE INTO YOUR DBTABLE CLASS NAME--
        '--// START CUT HERE

#Region " Schema Definitions "
        Private m_DbFields As DBFieldCollection
        Const TblName As String = "tblPreventiveMaintenanceJobSchedule"

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ReturnProperties As New Meta.DBSchema.MetaSchemaProperties
            ReturnProperties.ActionClass.Add("WorkOrder")
            Return ReturnProperties
        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Member names double as column names through ToString, so renaming a member renames the
        ''' column it maps to and the key that DBFieldItem looks up.
        ''' </summary>
        Enum Fields
            GUID
            PreventiveMaintenanceJobMainGUID
            Scheduled_Start_Time
            Scheduled_Month
            Scheduled_Day_of_Month
            Scheduled_Day_of_Week
            Scheduled_Week_of_Month
            Recurrence_Skip_Count
            Initial_Start_Date
            End_By_Date
        End Enum

        ''' <summary>
        ''' Entries are added in the same order as the Fields members, and each takes its name from
        ''' that member.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, Nothing, , , _
                                       "Relates to the Preventive Maintenance Job that this schedule is for."))
            ' The start time is held as a String with 8 as its size argument, not as a DateTime.
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Start_Time.ToString, True, GetType(String), 8, DbFieldDefault.None, Nothing, , , _
                                       "The start time for the job.  If blank, the job will run as soon as possible each day."))
            ' Month, weekday and week-of-month choices are stored as Byte, so every enum value
            ' they map to must fall in the 0 to 255 range.
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Month.ToString, True, GetType(Byte), , DbFieldDefault.None, Nothing, , , _
                                       "Used to limit which month a job should run.  This is useful for annual maintenance.", , New DBField.EnumDropdownManagerClass(Of MonthToRun)))
            ' The day of the month gets no dropdown; it is a plain Byte, and its Boolean argument
            ' is False, unlike the month and weekday columns around it.
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Day_of_Month.ToString, False, GetType(Byte), , DbFieldDefault.None, Nothing, , , _
                                       "Used to limit the job to run on a certain day of the month.  If the day of the month is past the last day for that month, then this job will be limited to the last day of that month.  If left blank, then this job will not be limited to a specific day of the month."))
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Day_of_Week.ToString, True, GetType(Byte), , DbFieldDefault.None, Nothing, , , _
                                       "Used to limit which day of the week a job should run.", , New DBField.EnumDropdownManagerClass(Of DayOfWeekToRun)))
            ' This is the only column that passes DbFieldDefault.UseGlobalDefault; every other
            ' non-key column passes DbFieldDefault.None.
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Week_of_Month.ToString, True, GetType(Byte), , DbFieldDefault.UseGlobalDefault, Nothing, , , _
                                       "Used to limit which week in a month to run a job.", , New DBField.EnumDropdownManagerClass(Of WeekOfMonthToRun)))
            ' As a Byte, the skip count ranges from 0 to 255.
            m_DbFields.Add(New DBField(TableName, Fields.Recurrence_Skip_Count.ToString, False, GetType(Byte), , DbFieldDefault.None, Nothing, , , _
                                       "Indicates the number of times to skip this recurrence.  This is useful for scheduling a job every other day or every other week, for example."))
            m_DbFields.Add(New DBField(TableName, Fields.Initial_Start_Date.ToString, True, GetType(DateTime), , DbFieldDefault.None, Nothing, , , _
                                       "The date that the preventive maintenance job should start using this schedule."))
            ' The end date passes False where Initial_Start_Date passes True, and both use the
            ' DateTime type.
            m_DbFields.Add(New DBField(TableName, Fields.End_By_Date.ToString, False, GetType(DateTime), , DbFieldDefault.None, Nothing, , , _
                                       "The date that the preventive maintenance job should by discontinued by using this schedule."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Calls GetFields only while the cache is Nothing, so the definitions are built once per
        ''' instance.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is made unique, which allows several schedule rows for the same job.
        ''' </summary>
        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        End Sub

        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.Cascade is passed as both the delete rule and the update rule on the link to
            ' the parent job's GUID.
            PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobMainGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.End_By_Date, True) returns
        ''' "tblPreventiveMaintenanceJobSchedule.End_By_Date", and without the flag it returns just
        ''' "End_By_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ReturnString As String = WhichField.ToString
                If IncludeTableInName Then ReturnString = TableName & "." & ReturnString
                Return ReturnString
            End Get
        End Property

#End Region
        ReadOnly Property Description() As String
            Get
                Return "Scheduled run times for preventive maintenance jobs.  It is possible to have multiple schedules for a single job.  This allows for more flexibility in scheduling."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Uses a temporary instance to get this table's name and GUID column, then makes the
        ''' caller's column reference that GUID under the given rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            With New PreventiveMaintenanceJobSchedule

                CreateForeignKey(p_dsNew, p_TableToRelate, .TableName, p_GUIDFieldToRelate, .Fn(Fields.GUID), DeleteRule, "", UpdateRule)

            End With

        End Sub

    End Class

End Namespace
