' Defines the schedule table for standard reports, where each row holds limits for one report:
' month, day of month, day of week, week of month, start time, skip count and a date range.
' DBFields builds the field list once and caches it in m_DbFields, and DBFieldItem and Fn map a
' Fields member to its field by the member's text. Only GUID is made unique, so one report may own
' any number of schedule rows. A cascading foreign key ties each row to StandardReportMain.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class StandardReportSchedule

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p = New MetaSchemaProperties
            p.ActionClass.Add("Users")
            return p
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Like the other schema classes, this both assigns m_DbFields and returns it, replacing
        ''' any earlier collection on each call.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = new DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' This column carries the link to the parent report; the foreign key itself is added
            ' in CreateForeignKeyConstraints, not here.
            m_DbFields.Add(New DBField(TableName, Fields.StandardReportMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.String_Blank,,,, "Relates this schedule to it's associated Standard Report"))

            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Start_Time.ToString, True, GetType(String), 8,
                                       DbFieldDefault.String_Blank,,,, "The start time for the standard report.  If blank, the standard report will run as soon as possible each day."))
            ' The dropdown manager ties the byte stored here to the MonthToRun enumeration, so the
            ' values offered depend on that enumeration. The day-of-week and week-of-month fields
            ' below follow the same pattern with their own enumerations.
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Month.ToString, True, GetType(Byte), 0,
                                        DbFieldDefault.String_Blank,,,,
                                       "Used to limit which month a standard report should run.  This is useful for annual maintenance.",,
                                       new DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.MonthToRun)))
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Day_of_Month.ToString, False, GetType(Byte), 0,
                                       DbFieldDefault.String_Blank,,,,
                                       "Used to limit the standard report to run on a certain day of the month.  If the day of the month is past the last day for that month, then this standard report will be limited to the last day of " &
                                       "that month.  If left blank, then this standard report will not be limited to a specific day of the month."))
            m_DbFields.Add(New DBField(TableName, Fields.Scheduled_Day_of_Week.ToString, True, GetType(Byte), 0,
                                       DbFieldDefault.String_Blank,,,,
                                       "Used to limit which day of the week a standard report should run.",,
                                       new DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.DayOfWeekToRun)))
            ' Unlike its neighbours, this field takes DbFieldDefault.Zero rather than String_Blank
            ' as its default.
            m_DbFields.Add(new DBField(TableName, Fields.Scheduled_Week_of_Month.ToString, True, GetType(Byte), 0,
                                        DbFieldDefault.Zero,,,,
                                       "Used to limit which week in a month to run a standard report.",,
                                       new DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.WeekOfMonthToRun)))

            m_DbFields.Add(New DBField(TableName, Fields.Recurrence_Skip_Count.ToString, False, GetType(Byte), 0, DbFieldDefault.String_Blank, , , ,
                "Indicates the number of times to skip this recurrence.  This is useful for scheduling a standard report every other day or every other " &
                "week, for example."))
            ' Initial_Start_Date is added before End_By_Date although the enum lists them the
            ' other way round. Lookups go by name, so neither order affects DBFieldItem or Fn.
            m_DbFields.Add(New DBField(TableName, fields.Initial_Start_Date.ToString, True, GetType(Date), 0, DbFieldDefault.String_Blank, , , ,
                                       "The date that the preventive maintenance standard report should start using this schedule."))
            m_DbFields.Add(New DBField(TableName, Fields.End_By_Date.ToString, False, GetType(Date), 0, DbFieldDefault.String_Blank, , , ,
                                       "The date that the preventive maintenance standard report should by discontinued by using this schedule."))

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

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only the row GUID is unique; StandardReportMainGUID may repeat, which is what allows
            ' several schedules per report.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim objStandardReportMain As New StandardReportMain
            ' Both rules are Rule.Cascade: deleting a report removes its schedules, and changing a
            ' report's GUID rewrites the link here. The parent is named by the literal
            ' StandardReportMain, which must match that class's TableName. A new
            ' StandardReportMain is built only to reach its instance Fn.
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportMain", Fn(Fields.StandardReportMainGUID, False), objStandardReportMain.Fn(StandardReportMain.Fields.GUID, False), Rule.Cascade, String.Empty, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'There are no indexes to create.
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' Looks up the cached collection by the enum member's name, so every Fields member
                ' needs a field added under the same name in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Get the field name for use in queries.
        ''' </summary>
        ''' <param name="IncludeTableInName">True to let the function add the table name to the field</param>
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String
                ' Scheduled_Month gives Scheduled_Month alone, or prefixed by the table name and a
                ' dot when IncludeTableInName is True.
                s = WhichField.ToString
                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Scheduled run times for Standard Reports. It is possible to have multiple schedules for a single standard report. This allows for more flexibility in scheduling"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public Enum Fields
            GUID
            StandardReportMainGUID
            Scheduled_Start_Time
            Scheduled_Month
            Scheduled_Day_of_Month
            Scheduled_Day_of_Week
            Scheduled_Week_of_Month
            Recurrence_Skip_Count
            End_By_Date
            Initial_Start_Date
        End Enum
    End Class
End Namespace
