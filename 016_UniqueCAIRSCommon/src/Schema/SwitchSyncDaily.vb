' Defines the schema for a table that holds a daily recurrence pattern for a switch sync, with
' each row tied to a parent recurrence record through RequestMainGUID. DBFields is built lazily on
' its first read. Fn reads a field's PermName through the default DBFieldItem property, so any
' call to Fn or SQLJoin triggers that build. The constraint methods expect dsNew to already
' contain a table named TableName, and add a unique GUID key plus the relation to the parent
' recurrence table.
Imports Unique.CUtil
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ADOMod.Schema
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchSyncDaily
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Constructor/Properties"
#Region "Table Name"
        ''' <summary>
        ''' Serves as the key into dsNew.Tables for the constraint methods and as the prefix Fn adds
        ''' when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region 'Table Name
#Region "Meta Properties"
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchMeta As New MetaSchemaProperties()
            'Only put things here to OVERRIDE the default behavior
            SchMeta.ActionClass.Add("Switch")
            Return SchMeta
        End Function
#End Region 'Meta Properties
#End Region 'Constructor/Properties
#Region "Fields"
        ''' <summary>
        ''' The enum text must match the keys stored in DBFields, because DBFieldItem looks fields
        ''' up by ToString and Fn goes through DBFieldItem.
        ''' </summary>
        Public Enum Fields
            GUID
            RequestMainGUID
            DayOption
            NumberOfDays
        End Enum
        'This object holds all of the field definitions for the table.  These are used several ways.
        'This information is used in code.  
        'Default data values can be set here as well.  
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Built on the first read and cached in m_DbFields, so every later call to Fn, SQLJoin or
        ''' DBFieldItem reuses the same collection.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection each time it runs. NumberOfDays is the only
        ''' field here that passes False as the third argument, and DayOption is stored as a Byte.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.RequestMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.DayOption.ToString, True, GetType(Byte), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.NumberOfDays.ToString, False, GetType(Integer), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function
#End Region
#Region "Constraints"
        ''' <summary>
        ''' Only GUID is made unique, and nothing here limits how many rows share one
        ''' RequestMainGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'GUIDs should be unique
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links RequestMainGUID to the recurrence main table, passing Cascade and then None as
            ' the two rule arguments.
            SwitchSyncRecurrenceMain.RelateToSwitchSyncRecurrenceGuid(dsNew, TableName, Fn(Fields.RequestMainGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Indexes will be created as needed
        End Sub
#End Region
#Region "Utility"
        ''' <summary>
        ''' The name comes from the DBField's PermName rather than the enum text. For example,
        ''' Fields.DayOption resolves Me(Fields.DayOption) and returns its PermName, prefixed by
        ''' TableName and a dot when requested.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRet As String = Me(WhichField).PermName
                If IncludeTableInName Then strRet = TableName & "." & strRet
                Return strRet
            End Get
        End Property

        ''' <summary>
        ''' Builds on Fn with the table prefix, so the column text is the field's PermName rather
        ''' than the enum text.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Gives the qualified column, Operator, then Value unchanged, e.g. "=" and "'abc'" give the table
            ' name followed by ".RequestMainGUID='abc'". The caller adds any quoting.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Looks up DBFields by the enum text, and Fn relies on this lookup to reach the field's
        ''' PermName.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Table for storing Switch Sync Daily Recurrence Pattern"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region 'Utility
    End Class
End Namespace
