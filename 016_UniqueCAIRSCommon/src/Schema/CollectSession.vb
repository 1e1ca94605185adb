Option Explicit On
Option Strict On
Imports System.IO
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema
Namespace Schema
    ''' <summary>
    ''' Schema for CollectSession, one row per collection session of a source at a location.
    ''' CollectBlock rows refer back to it through this class's RelateToGUID.
    ''' </summary>
    Public Class CollectSession
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition


        ''' <summary>
        ''' Collect Fields
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Each member name becomes the column name through ToString in GetFields, DBFieldItem
            ''' and Fn. Renaming a member renames the column and every lookup that uses it.
            ''' </summary>
            GUID
            CollectSourceGUID
            CollectLocationGUID
            Collection_Process_Name
            Collection_Process_Version
            Session_Start_Date
            Session_End_Date
        End Enum

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim propCollectSourceSchema As New MetaSchemaProperties
            '..Add tables that have data related to the source.
            propCollectSourceSchema.ActionClass.Add("CollectSource")

            Return propCollectSourceSchema
        End Function

        ''' <summary>
        ''' Returns the table name
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Sets and returns the fields for this table
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.CollectSourceGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.InitGuid, , , , "Reference to the collect source."))
            m_DbFields.Add(New DBField(TableName, Fields.CollectLocationGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.InitGuid, , , , "Reference to the location where the data was collected."))
            m_DbFields.Add(New DBField(TableName, Fields.Collection_Process_Name.ToString, True, GetType(System.String), 255, DbFieldDefault.InitString, , , , "The name of the application or process that started the session."))
            m_DbFields.Add(New DBField(TableName, Fields.Collection_Process_Version.ToString, True, GetType(System.String), 0, DbFieldDefault.InitString, , , , "The version of the application that started the session."))
            m_DbFields.Add(New DBField(TableName, Fields.Session_Start_Date.ToString, True, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "The date and time that the session started."))
            ' Session_End_Date is the only column here passed False as the third argument. That
            ' fits its description, where a session that ended in an error may have no end date.
            m_DbFields.Add(New DBField(TableName, Fields.Session_End_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "If a session ended through a standard process, then the end date should be recorded.  Sessions that ended unexpectedly through an error may not be able to record an end date."))

            Return m_DbFields
        End Function
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns the database fields, which are based on the enum Fields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once per instance, on first read. GetFields also assigns
                ' m_DbFields itself, so calling it again replaces the cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' A session is identified by source, location and start date together. Two sessions from
        ''' one source at one location starting at the same date and time are rejected. The same
        ''' start time at another location is accepted.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '..Add a unique constraint to the table
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            '..Add a unique constraint for the collect source GUID, location GUID and session start date
            '..
            '.. Since session start date is not unique per source during testing, the end date was
            '.. considered, but there are multiple sessions within the same testing day that have
            '.. the same end date.
            '..
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CollectSourceGUID), Fn(Fields.CollectLocationGUID), Fn(Fields.Session_Start_Date)})

        End Sub

        ''' <summary>
        ''' Only CollectSourceGUID gets a foreign key here; CollectLocationGUID is part of the
        ''' unique key but has none. Both rules are None, so deleting a source or changing its GUID
        ''' does not cascade to its sessions. This differs from the Cascade rules used for location
        ''' preferences.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            '..Creates the foreign key constraints for this table.

            CollectSource.RelateToGUID(dsNew, TableName, Fn(Fields.CollectSourceGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '..Create any necessary indexes here
        End Sub

        ''' <summary>
        ''' Allows you to reference the DBField object through the Fields ENUM
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Return the field name qualified with the table name
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.Session_Start_Date) gives "Session_Start_Date", and with
                ' True it gives the table name followed by ".Session_Start_Date".
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName = True Then
                    sFieldName = TableName & "." & sFieldName
                End If
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Tracks a session for a collection source, which may include when the remote service is started, an activity date which is updated while the service is running, and an end date if the service is stopped through a standard shutdown process and not an unexpected error."
            End Get
        End Property

        ''' <summary>
        ''' Indicates whether this table is visible to the User.  If False, then this is tables is for CAIRS internal use only
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Creates a foreign key from a field of the given table to this table's GUID field.
        ''' TableToRelateTo must already be added to p_dsNew before calling this sub
        ''' </summary>
        ''' <param name="p_dsNew">The dataSet that the table to add to must already be populated within</param>
        ''' <param name="p_TableToRelate">The name of the table with which to create this relationship</param>
        ''' <param name="p_GUIDFieldToRelate">Specfifies the name of the field in the other table for this relationship to use</param>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                                        ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

            ' A new instance supplies the table name and the GUID field name, because the shared
            ' sub has no instance of its own.
            Dim dbTable As New CollectSession()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dbTable.TableName, _
            p_GUIDFieldToRelate, dbTable.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Returns a DBField.SchemaRelationship that represents a relationship in this table's GUID field.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' The relationship uses GUID as its key, with Session_Start_Date as the single extra
            ' column passed alongside it.
            Dim dbTable As New CollectSession()
            Dim List As New List(Of String)
            List.Add(Fields.Session_Start_Date.ToString)
            Dim sr As New DBField.SchemaRelationship(dbTable, Fields.GUID.ToString, List.ToArray)
            Return sr
        End Function


    End Class '..end CollectSession

End Namespace
