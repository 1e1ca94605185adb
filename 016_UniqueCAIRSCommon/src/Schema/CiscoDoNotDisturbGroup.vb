' Defines the Do Not Disturb settings table for Cisco phones, with one row per phone. It declares
' the table's columns, its unique keys and its foreign keys to the phone and to two option tables.
' It also supplies set-management and switch-sync metadata. Column names come from the Fields enum
' through ToString, so the enum, GetFields and the Fn and DBFieldItem lookups must agree name for
' name. The column collection is built on the first read of DBFields and then reused by that
' instance.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class CiscoDoNotDisturbGroup
		Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Member names double as column names, so renaming one renames the column everywhere Fn or
        ''' DBFieldItem is used.
        ''' </summary>
        Public Enum Fields
            GUID
            CiscoPhoneGuid
            Do_Not_Disturb
            DndOptionGuid
            DndIncomingCallAlertGuid
        End Enum


        ''' <summary>
        ''' Stays Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProps As New MetaSchemaProperties
            NewProps.ActionClass.Add("SetManagement")
            NewProps.SwitchSyncProps.Included = True
            ' The phone column is named through Fn, so it matches the column built in GetFields.
            ' The third argument is empty.
            NewProps.SwitchSyncProps.AddRequiredParent("CiscoPhone", fn(Fields.CiscoPhoneGuid), "")
            Return NewProps
        End Function
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The phone link gets Rule.Cascade for both delete and update, while the two option
            ' links below get Rule.None for both.
            CiscoPhone.RelateToGUID(dsNew, TableName, fn(Fields.CiscoPhoneGuid), Data.Rule.Cascade, Data.Rule.Cascade)
            CiscoDnDOption.RelateToGUID(dsNew, TableName, fn(Fields.DndOptionGuid), Data.Rule.None, Data.Rule.None)
            CiscoDnDIncomingCallAlert.RelateToGUID(dsNew, TableName, fn(Fields.DndIncomingCallAlertGuid), Data.Rule.None, Data.Rule.None)
        End Sub
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultWithSubFilters, , , , "CiscoPhone record guid"))
            m_DbFields.Add(New DBField(TableName, Fields.Do_Not_Disturb.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultWithSubFilters, , , , "Do Not disturb in switch."))
            ' Both option columns also carry the GUIDRelationship of the table they point at,
            ' matching the foreign keys made in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.DndOptionGuid.ToString, False, GetType(Guid), , DbFieldDefault.DefaultWithSubFilters, CiscoDnDOption.GUIDRelationship, , , "Do Not disturb option"))
            m_DbFields.Add(New DBField(TableName, Fields.DndIncomingCallAlertGuid.ToString, False, GetType(Guid), , DbFieldDefault.DefaultWithSubFilters, CiscoDnDIncomingCallAlert.GUIDRelationship, , , "Do Not disturb"))
            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.GUID))
            ' CiscoPhoneGuid is passed alone, not paired with another column, so the uniqueness
            ' asked for is one row per phone.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.CiscoPhoneGuid))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Declares no indexes for this table.
            Return
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks the column up by the enum member's name; for example,
                ' Fields.Do_Not_Disturb finds the entry named Do_Not_Disturb. This relies on
                ' GetFields having added every member.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Do Not Disturb group for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Fields.CiscoPhoneGuid gives CiscoPhoneGuid, or the table name, a dot and CiscoPhoneGuid
        ''' when IncludeTableInName is True. The lower-case fn calls in this class bind here because
        ''' VB names ignore case.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Str As String = WhichField.ToString
                If IncludeTableInName Then Str = TableName & "." & Str
                Return Str
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' GetFields also stores into m_DbFields itself; this check makes later reads
                ' return the same collection instead of rebuilding it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
    End Class
End Namespace
