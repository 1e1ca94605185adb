' Describes a table that records, for each sync schedule, when a sync last started and which
' history row holds its results, and builds its DataSet constraints, foreign keys and index.
' DBFields builds the field list lazily through GetFields, and column names are taken from the
' Fields enum. The constraint methods expect dsNew to already contain this table. For the foreign
' keys, dsNew must also contain the SwitchSyncScheduleMain and SwitchSyncHistory tables.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data

Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchSyncScheduleLastRuntime
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "MetaSchema"

    ''' <summary>
    ''' Unlike the detail and main schedule classes, this ActionClass list does not add TblName for
    ''' its own table.
    ''' </summary>
    Public Shadows Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New MetaSchemaProperties

        GetMetaProperties.ActionClass.Add("SwitchSync")
        GetMetaProperties.ActionClass.Add("SwitchSyncRequest")
        GetMetaProperties.ActionClass.Add("SwitchSyncScheduleMain")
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
    ''' Rebuilds the four-column list and caches it in m_DbFields; every column here passes True as
    ''' the third argument.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields

            '' This is the primary key for this table
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Holds the schedule that triggered the sync. CreateForeignKeyConstraints relates this
            ' column to the GUID of SwitchSyncScheduleMain.
            .Add(New DBField(TableName, Fields.SwitchSyncScheduleGUID.ToString, True, GetType(System.Guid),,,,,, "The related schedule that the sync was triggered to run from."))

            '' Holds Start time for the sync procedure
            .Add(New DBField(TableName, Fields.Start_Date_and_Time.ToString, True, GetType(System.DateTime),,,,,, "The date and time that the sync was last started."))

            '' Points to the history record that stores the results for this sync procedure
            .Add(New DBField(TableName, Fields.SwitchSyncHistoryGUID.ToString, True, GetType(System.Guid),,,,,, "The history record that relates to this sync.  This allows the system to show the administrator the results of the sync."))
            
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

    Public Enum Fields

        GUID
        SwitchSyncScheduleGUID
        Start_Date_and_Time

        SwitchSyncHistoryGUID
    End Enum

#End Region

#Region "Create Objects"

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A second unique constraint limits the DataSet table to one last-runtime row per schedule
        ' GUID.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchSyncScheduleGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascading delete and update follow the parent schedule row.
        SwitchSyncScheduleMain.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSyncScheduleGUID), Rule.Cascade, Rule.Cascade)
        ' Rule.None is passed for both rules, so the relation does not carry changes to a
        ' SwitchSyncHistory row into this table.
        SwitchSyncHistory.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSyncHistoryGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only the history link gets a non-unique index here; the schedule link already has its
        ' unique constraint.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSyncHistoryGUID))
    End Sub

#End Region

#Region "Field Access & Description"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same naming rule as the other schedule tables: the enum name, optionally prefixed
    ''' with TableName and a dot.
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
            Return "Enter table description"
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
