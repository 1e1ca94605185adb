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
    ''' Schema for CollectBlock, the blocks of data collected within one session. Each block is tied
    ''' to its session through CollectSessionGUID.
    ''' </summary>
    Public Class CollectBlock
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
            CollectSessionGUID
            Block_Sequence_Number
            Block_Start_Date
            Block_End_Date
            Remote_File_Name
            Remote_File_Creation_Date
            Remote_File_Modified_Date
            Remote_File_Path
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
            m_DbFields.Add(New DBField(TableName, Fields.CollectSessionGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.InitGuid, , , , "Reference to the collection source."))
            ' Block_Sequence_Number is Int32, unlike the Byte columns of the preference table. Its
            ' description says it restarts at 1 in each session, so it is only meaningful together
            ' with CollectSessionGUID.
            m_DbFields.Add(New DBField(TableName, Fields.Block_Sequence_Number.ToString, True, GetType(System.Int32), , DbFieldDefault.InitPrimitiveNum, , , , "The sequence number of the block, which indicates the order the block was collected for the current session, relative to other blocks in the same session.  Block number resets to 1 when a new session starts."))
            m_DbFields.Add(New DBField(TableName, Fields.Block_Start_Date.ToString, True, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "The start date and time that collection was started for this block."))
            m_DbFields.Add(New DBField(TableName, Fields.Block_End_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "The end date and time that collection was completed for this block."))
            ' The four Remote_File_ columns are passed False as the third argument, matching
            ' descriptions that apply them only to blocks collected from a file. Remote_File_Name
            ' is capped at 255, while Remote_File_Path is given no length.
            m_DbFields.Add(New DBField(TableName, Fields.Remote_File_Name.ToString, False, GetType(System.String), 255, DbFieldDefault.InitString, , , , "The name of the remote file this data was collected from, if this block of data was collected from a file."))
            m_DbFields.Add(New DBField(TableName, Fields.Remote_File_Creation_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "The creation date of the remote file, if any."))
            m_DbFields.Add(New DBField(TableName, Fields.Remote_File_Modified_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.InitDate, , , , "The modified date of the remote file, if any."))
            m_DbFields.Add(New DBField(TableName, Fields.Remote_File_Path.ToString, False, GetType(System.String), , DbFieldDefault.InitString, , , , "The path of the remote file this data was collected from, if any."))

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
        ''' Because the sequence number restarts at 1 in every session, it cannot be unique by
        ''' itself. Pairing it with CollectSessionGUID allows block 1 in sessions A and B, but
        ''' rejects a second block 1 in A.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '..Add a unique constraint to the table
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            '..Add a unique constraint for the collect session GUID and block sequence number to ensure
            '.. each block number occurs only once per session
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CollectSessionGUID), Fn(Fields.Block_Sequence_Number)})

        End Sub

        ''' <summary>
        ''' Both rules are None, so deleting a session or changing its GUID does not cascade to its
        ''' blocks.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            '..Creates the foreign key constraints for this table.

            CollectSession.RelateToGUID(dsNew, TableName, Fn(Fields.CollectSessionGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        ''' <summary>
        ''' The index is non-unique, so blocks of one session may share a start date. The session
        ''' column comes first in the column order, then the start date.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '..Create any necessary indexes here
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CollectSessionGUID), Fn(Fields.Block_Start_Date)})
        End Sub

        ''' <summary>
        ''' Allows you to reference the DBField object through the Fields ENUM
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' The lookup key is the enum member name, the same string GetFields used when
                ' adding the field.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Return the field name qualified with the table name
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName = True Then
                    sFieldName = TableName & "." & sFieldName
                End If
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Block of data collected during a collection session.  A data block may be a single day, single file, or a single CES service process."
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
            Dim dbTable As New CollectBlock()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dbTable.TableName, _
            p_GUIDFieldToRelate, dbTable.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Returns a DBField.SchemaRelationship that represents a relationship in this table's GUID field.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' The relationship uses GUID as its key, with Block_Start_Date as the single extra
            ' column passed alongside it.
            Dim dbTable As New CollectBlock()
            Dim List As New List(Of String)
            List.Add(Fields.Block_Start_Date.ToString)
            Dim sr As New DBField.SchemaRelationship(dbTable, Fields.GUID.ToString, List.ToArray)
            Return sr
        End Function


    End Class '..end CollectBlock

End Namespace
