' Describes the parent table of a switch sync schedule: which switch it belongs to, which schedule
' it follows, and how local and switch-side changes are handled. Besides the field list and the
' DataSet constraints, it reports schema changes through GetChanges. It also exposes the shared
' RelateToGUID helper, which the detail and last-runtime tables call to link their columns to this
' table's GUID. As in the other schema classes, DBFields is built lazily and the Fields enum names
' serve as column names.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchSyncScheduleMain
    Implements IClsDatabaseSchema, IClsDataDefinition
#Region "ChangeSchema"

    Implements IClsChangedSchema
    ''' <summary>
    ''' Returns two deleted fields followed by three renamed fields. The old names are given as
    ''' literal strings, while the new names come from Fields.X.ToString, so renaming an enum member
    ''' also changes the rename target.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ocDelete As New List(Of Utility.ChangeSchemaItem)
        '' Delete Sync_On_Demand
        ocDelete.Add(Utility.ChangeSchemaItem.DeletedField("Sync_On_Demand", New DateTime(2020, 2, 24)))
        '' Delete Sync_By_Service_Schedule
        ocDelete.Add(Utility.ChangeSchemaItem.DeletedField("Sync_By_Service_Schedule", New DateTime(2020, 2, 24)))
        '' Rename Sync_Schedule_Option to Sync_Schedule
        ocDelete.Add(Utility.ChangeSchemaItem.RenamedField("Sync_Schedule_Option", Fields.Sync_Schedule.ToString, New DateTime(2020, 2, 24)))
        '' Rename Sync_Local_Change_Option to Sync_Local_Change
        ocDelete.Add(Utility.ChangeSchemaItem.RenamedField("Sync_Local_Change_Option", Fields.Sync_Local_Change.ToString, New DateTime(2020, 2, 24)))
        '' Rename Sync_Switch_Change_Option to Sync_Switch_Change
        ocDelete.Add(Utility.ChangeSchemaItem.RenamedField("Sync_Switch_Change_Option", Fields.Sync_Switch_Change.ToString, New DateTime(2020, 2, 24)))

        Return ocDelete
        End Function

#End Region

#Region "MetaSchema"

    ''' <summary>
    ''' Adds this class's own TblName third, between the request class name and the detail class
    ''' name.
    ''' </summary>
    Public Shadows Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New MetaSchemaProperties

        GetMetaProperties.ActionClass.Add("SwitchSync")
        GetMetaProperties.ActionClass.Add("SwitchSyncRequest")
        GetMetaProperties.ActionClass.Add(TblName)
        GetMetaProperties.ActionClass.Add("SwitchSyncScheduleDetail")
    End Function
#End Region

#Region "Enumeration"

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the seven-column list and caches it in m_DbFields, replacing any earlier
    ''' collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields

            '' This is the primary key for this table
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            '' This holds the schedule to all switches that will not have schedule override information
            .Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , , Switch.GUIDRelationship(),,, "The switch that this schedule relates to."))

            '' Holds the reocurrence
            .Add(New DBField(TableName, Fields.Sync_Schedule.ToString, True, GetType(Byte), , DbFieldDefault.DefaultValue, , , , "Determines which schedule this sync will use to determine when to run.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SwitchSyncScheduleMain.SyncScheduleOption)(), False))
            '' Holds the reocurrence
            .Add(New DBField(TableName, Fields.Sync_On_Demand.ToString, True, GetType(Byte), , DbFieldDefault.DefaultValue, , , , "Determines which schedule this sync will use to determine when to run.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SwitchSyncScheduleMain.SyncOnDemandOption)(), False))
            ' Each option field stores a Byte, passes DbFieldDefault.DefaultValue and is shown as
            ' a dropdown over the named DTO enum. The SwitchGUID field above additionally carries
            ' Switch.GUIDRelationship().
            .Add(New DBField(TableName, Fields.Sync_Local_Change.ToString, True, GetType(Byte), , DbFieldDefault.DefaultValue, , , , "Determines how local changes in cairs are managed by the sync process.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SwitchSyncScheduleMain.SyncLocalChangeOption)(), False))
            .Add(New DBField(TableName, Fields.Sync_Switch_Change.ToString, True, GetType(Byte), , DbFieldDefault.DefaultValue, , , , "Determines how changes detected in the switch are managed.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SwitchSyncScheduleMain.SyncSwitchChangeOption)(), False))

            ' Description is the only field in this table that passes False as the third argument.
            .Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "A description for this schedule."))

        End With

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

#End Region

#Region "Fields"

    ''' <summary>
    ''' Member names double as column names for GetFields, Fn and DBFieldItem. Sync_Schedule,
    ''' Sync_Local_Change and Sync_Switch_Change are also the rename targets in GetChanges.
    ''' </summary>
    Public Enum Fields

        GUID
        SwitchGUID
        Sync_Schedule
        Sync_On_Demand
        Sync_Local_Change
        Sync_Switch_Change
        Description
    End Enum

#End Region

#Region "Create Objects"

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Relates SwitchGUID through Switch.RelateToGroupGUID with cascading delete and update, so
        ' the Switch table must already be in dsNew.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index is non-unique, so one switch may have several schedules.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
    End Sub

#End Region

#Region "Field Access & Description"

    ''' <summary>
    ''' Looks fields up by enum name in the same cached collection that DBFields returns.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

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
            Return "General information related to a sync schedule for an CALTETIX switch."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Relationships"

    ''' <summary>
    ''' Shared helper for child tables: p_TableToRelate and p_GUIDFieldToRelate name the child side,
    ''' and this table's GUID is the parent key. A new instance is created only to read TableName
    ''' and Fn. SwitchSyncScheduleDetail and SwitchSyncScheduleLastRuntime call it with Cascade for
    ''' both rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim oData As New SwitchSyncScheduleMain

        ' Passes the caller's table before this table's name, and the caller's column before this
        ' table's GUID column; the delete rule comes before the update rule.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oData.TableName, p_GUIDFieldToRelate, oData.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

#End Region

End Class
End Namespace
