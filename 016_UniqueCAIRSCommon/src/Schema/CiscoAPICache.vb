' Defines the schema for a hidden table that caches switch data as JSON text, one row per GUID,
' along with the times of the last sync and the last comparison. Column names come from the Fields
' enum, and the DBFields property builds the column collection once and then reuses it. The unique
' and foreign-key methods read that table from the DataSet they are given. They make GUID unique
' and tie it to CiscoPhone with Cascade rules. No indexes are added.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema


    ''' <summary> 
    ''' This table stores data that is cached from the switch, in JSON format. 
    ''' </summary> 
    Public Class CiscoAPICache
        Implements Utilities.IClsDataDefinition, IClsDatabaseSchema

        ''' <summary>
        ''' A new properties object is built on every call and is only tagged with the SetManagement
        ''' action class; no custom relationships or switch-sync flags are set here.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Meta.DBSchema.MetaSchemaProperties

            retval.ActionClass.Add("SetManagement")

            Return retval
        End Function

        Const TblName As String = "CiscoAPICache"
        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Holds the column collection; it stays Nothing until DBFields is first read.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Each column name is the ToString of a Fields member, so renaming an enum member renames
        ''' the column. Every call replaces m_DbFields with a new collection, which is why only
        ''' DBFields calls this, and only once.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UseGlobalValue))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Sync_Time.ToString, True, GetType(Date), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The date and time that this phone was last synced."))

            m_DbFields.Add(New DBField(TableName, Fields.JSONObjectData.ToString, True, GetType(String), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The cached data, in JSON format.  This is the data as it is represented in cairs.net."))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Compare_Time.ToString, True, GetType(Date), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The date and time that this phone was last compared with data in the switch."))


            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' GUID is unique, so the cache holds at most one row for each GUID.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Cascade is passed for both the delete rule and the update rule, whereas
            ' CiscoDirectory passes None for its links.
            CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.GUID), Data.Rule.Cascade, Data.Rule.Cascade)


        End Sub
        ''' <summary>
        ''' Creates no indexes for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Enum Fields
            GUID
            Last_Sync_Time
            JSONObjectData
            Last_Compare_Time
        End Enum

        ''' <summary>
        ''' Looks a column up by the enum member's name, which matches the name GetFields gave it.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.GUID) returns "GUID" and Fn(Fields.GUID, True) returns
        ''' "CiscoAPICache.GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String = WhichField.ToString
                If IncludeTableInName Then str = TableName & "." & str
                Return str
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Stores data that is cached from the switch."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

End Namespace
