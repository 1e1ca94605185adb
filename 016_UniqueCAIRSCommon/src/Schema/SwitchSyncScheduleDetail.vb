' Describes the columns of one recurrence rule for a switch sync schedule, and builds the matching
' unique constraint, foreign key and index in an ADO.NET DataSet. The field list is built once, on
' the first read of DBFields. Every lookup by the Fields enum goes through the member's name
' string, so enum member names double as column names. The Create Objects methods expect dsNew to
' already hold this table. The foreign key also needs the SwitchSyncScheduleMain table, because
' SwitchSyncScheduleMain.RelateToGUID links SwitchSyncScheduleMainGUID to that table's GUID.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchSyncScheduleDetail
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "MetaSchema"

    ''' <summary>
    ''' Shadows hides any inherited member of the same name. The ActionClass list names the related
    ''' sync classes and then this table itself through TblName, in a fixed order.
    ''' </summary>
    Public Shadows Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New MetaSchemaProperties

        GetMetaProperties.ActionClass.Add("SwitchSync")
        GetMetaProperties.ActionClass.Add("SwitchSyncRequest")
        GetMetaProperties.ActionClass.Add("SwitchSyncScheduleMain")
        GetMetaProperties.ActionClass.Add(TblName)
    End Function
#End Region

#Region "Enumeration"

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh collection and stores it in m_DbFields before returning it, so calling it
    ''' again replaces whatever DBFields had cached. Each column name comes from Fields.X.ToString,
    ''' which is what lets DBFieldItem and Fn find it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields

            '' This is the primary key for this table
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Links each row to its parent schedule; CreateForeignKeyConstraints and CreateIndexes
            ' both use this column.
            .Add(New DBField(TableName, Fields.SwitchSyncScheduleMainGUID.ToString, True, GetType(System.Guid),,,,,,
                             "Relates to the switch and related information that this schedule is for."))

            '' Holds Start times and end times for the reocurrence
            .Add(New DBField(TableName, Fields.Scheduled_Start_Time.ToString, True, GetType(String), 8,,,,,
                             "The start time for the sync.  If blank, the sync will run as soon as possible each day."))

            '' Holds the reocurrence
            .Add(New DBField(TableName, Fields.Scheduled_Month.ToString, True, GetType(Byte), , , , , , "Used to limit which month a sync should run.", , New DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.MonthToRun)(), False))
            ' This field, Recurrence_Skip_Count and End_By_Date pass False as the third argument,
            ' which matches the descriptions that allow them to be left blank.
            .Add(New DBField(TableName, Fields.Scheduled_Day_of_Month.ToString, False, GetType(Byte), , , , , , "Used to limit the sync to run on a certain day of the month.  If the day of the month is past the last day for that month, then this sync will be limited to the last day of that month.  If left blank, then this sync will not be limited to a specific day of the month."))
            ' The month, weekday and week-of-month fields store a Byte but are shown as a dropdown
            ' over the scheduling enum named in EnumDropdownManagerClass.
            .Add(New DBField(TableName, Fields.Scheduled_Day_of_Week.ToString, True, GetType(Byte), , , , , , "Used to limit which day of the week a sync should run.", , New DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.DayOfWeekToRun)(), False))
            ' Only this recurrence field also passes DbFieldDefault.DefaultValue.
            .Add(New DBField(TableName, Fields.Scheduled_Week_of_Month.ToString, True, GetType(Byte), , DbFieldDefault.DefaultValue,
                        , , , "Used to limit which week in a month to run a sync.", , New DBField.EnumDropdownManagerClass(Of Framework.Scheduling.Model.WeekOfMonthToRun)(), False))
            .Add(New DBField(TableName, Fields.Recurrence_Skip_Count.ToString, False, GetType(Byte), , ,
                        , , , "Indicates the number of times to skip this recurrence.  This is useful for scheduling a sync every other day or every other week, for example."))

            '' This holds the Start and End date for this schedule
            .Add(New DBField(TableName, Fields.Initial_Start_Date.ToString, True, GetType(DateTime), , , , , , "The date that the sync process should start using this schedule."))
            .Add(New DBField(TableName, Fields.End_By_Date.ToString, False, GetType(DateTime), , , , , , "The date that the sync process should by discontinued by using this schedule."))

        End With

        Return m_DbFields
    End Function
    ''' <summary>
    ''' Builds the field list lazily on first access and returns the same cached collection
    ''' afterwards; a rebuild happens only when m_DbFields is Nothing.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Fields"

    ''' <summary>
    ''' Member names become column keys through ToString, so renaming a member renames the column
    ''' and changes what Fn and DBFieldItem return.
    ''' </summary>
    Public Enum Fields

        GUID
        SwitchSyncScheduleMainGUID
        Scheduled_Start_Time

        Scheduled_Month
        Scheduled_Day_of_Month
        Scheduled_Day_of_Week
        Scheduled_Week_of_Month
        Recurrence_Skip_Count

        Initial_Start_Date
        End_By_Date

        Syncing_Enabled

    End Enum

#End Region

#Region "Create Objects"

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Allows only one row per GUID within the DataSet table.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade is passed for both the delete rule and the update rule, so changes to a
        ' SwitchSyncScheduleMain row are meant to carry through to its detail rows.
        SwitchSyncScheduleMain.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSyncScheduleMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique, so several detail rows may share one main schedule GUID.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSyncScheduleMainGUID))
    End Sub

#End Region

#Region "Field Access & Description"

    ''' <summary>
    ''' Default property: obj(Fields.End_By_Date) looks up DBFields by the string "End_By_Date", and
    ''' the collection is built first if needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.GUID) returns "GUID", while Fn(Fields.GUID, True) prefixes the table name and a
    ''' dot, giving TblName &amp; ".GUID".
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

#End Region

#Region "Properties"

    Public ReadOnly Property Description As String
        Get
            Return "Scheduled run times for preventive maintenance jobs.  It is possible to have multiple schedules for a single job.  This allows for more flexibility in scheduling."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace
